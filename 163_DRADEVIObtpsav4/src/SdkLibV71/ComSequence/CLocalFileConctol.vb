' Moves device data between memory and encrypted files through CBackupDataFactory. Loading turns a
' file into a CCommonBackupContainer and takes the Device of its first MFP entry. Saving wraps a
' CDevice and the converted management info in a container and writes it with a crypto key.
' SaveLocalFile either re-saves an existing format "4.0" file under a new name and key, or builds
' a placeholder device with createNewDeviceData when no source file is given. WriteToLocalFile
' clears Appended, Modified and Deleted marks from the address, user and track collections before
' saving. The class has no fields, so each Shared method works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.BackupV71
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV71.ComSequence
    ''' <summary>
    ''' SDKライブラリのローカルファイル操作クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLocalFileConctol

        ''' <summary>
        ''' ローカルファイルに関する宣言情報を書き込みます
        ''' </summary>
        ''' <param name="loadFilename">読み込むファイル名</param>
        ''' <param name="loadCryptoKey">読み込むファイル用の対応用キー</param>
        ''' <param name="saveFileName">保存するファイル名</param>
        ''' <param name="saveCryptoKey">保存するファイル用の対応用キー</param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, _
                                                 ByVal loadCryptoKey As String, _
                                                 ByVal saveFileName As String, _
                                                 ByVal saveCryptoKey As String, _
                                                 ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

            Dim bkcon As CCommonBackupContainer
            Dim tarDevice As CDevice
            Dim ret As Boolean

            ' An empty loadFilename selects the create-new branch. Equals is called on the
            ' argument, so it must not be Nothing.
            If loadFilename.Equals("") Then
                tarDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The container pairs the converted management info with the freshly built
                ' placeholder device.
                bkcon = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), tarDevice)
                ret = CBackupDataFactory.SaveWithCryptoTo(bkcon, saveFileName, saveCryptoKey)
            Else
                ' A load that fails or cannot be decrypted with loadCryptoKey yields Nothing, and
                ' the method then returns False before any save is attempted.
                bkcon = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                If bkcon Is Nothing Then
                    Return False
                Else
                    ' The version is compared as an exact string. A file reporting "3.2", for
                    ' example, skips the save and leaves ret at its default False, so the caller
                    ' sees failure even though the load worked.
                    If bkcon.FileHeader.FileFormatVersion.Equals("4.0") Then
                        ret = CBackupDataFactory.SaveWithCryptoTo(bkcon, saveFileName, saveCryptoKey)
                    End If
                End If
            End If
            ' Holds the save result, or False when the version check skipped the save.
            Return ret
        End Function
        ''' <summary>
        ''' 装置情報を取得します
        ''' </summary>
        ''' <param name="loadFilename"></param>
        ''' <param name="loadCryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
            Dim bkcon As CCommonBackupContainer
            ' Each ElseIf guards one level of the path to the device (container, list, non-empty
            ' list, first entry, integrated data). A gap at any level returns Nothing instead of
            ' throwing.
            bkcon = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If bkcon Is Nothing Then
                Return Nothing
            ElseIf bkcon.MfpDataList Is Nothing Then
                Return Nothing
            ElseIf bkcon.MfpDataList.Count = 0 Then
                Return Nothing
            ElseIf bkcon.MfpDataList(0) Is Nothing Then
                Return Nothing
            ElseIf bkcon.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            Else
                ' Only the first MFP entry is read, and any further entries are ignored. The
                ' caller receives the result of Device.Copy.
                Return bkcon.MfpDataList(0).IntegratedMfpData.Device.Copy
            End If
        End Function
        ''' <summary>
        ''' ローカルファイルを読み込みます
        ''' </summary>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns>読み込んだ装置データ</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, _
                                                ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                                ByVal cryptoKey As String _
                                                ) As CDevice

            Dim buCon As CCommonBackupContainer

            ' The path is plain concatenation, so _DataFolderPath must already end with a
            ' separator. A file that exists but has length 0 returns Nothing without calling the
            ' loader. A missing file is still passed to the loader, which decides the outcome.
            If System.IO.File.Exists(_DataFolderPath + _DeviceManagementInfo.LocalFileName) Then
                Dim fileinfo As New System.IO.FileInfo(_DataFolderPath + _DeviceManagementInfo.LocalFileName)
                If fileinfo.Length = 0 Then
                    Return Nothing
                End If
            End If

            ' The same concatenated path is used here, and in WriteToLocalFile, so files written
            ' there are found here with the same folder and key.
            buCon = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)

            If Not (buCon Is Nothing) Then
                ' Unlike GetDeviceData, there are no checks here. The container must hold a first
                ' MFP entry with integrated data, and the Device is returned as stored in the
                ' container.
                Return buCon.MfpDataList(0).IntegratedMfpData.Device
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' 新規データ作成
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">適用装置基本情報</param>
        ''' <returns>新規装置データ</returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As CDevice

            ' Builds a device with identity fields from the management info and fixed capability
            ' flags (copy, fax, print, scan and HDD on, the other fax lines off). It fills every
            ' address slot with a NotRegistered placeholder and sets device authentication. It
            ' then adds a VLAN copy of the B02 data.
            Dim ret As New CDevice
            With ret
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                With .DeviceDataB02
                    .DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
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

                'UT-153対応　アドレス帳への登録とその上限値の保持
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"

                ' These maxima match the loop bounds below (2000, 100, 400), so the placeholder
                ' count equals each advertised capacity.
                .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
                .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
                .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

                With .DeviceDataB02.Address
                    Dim newAbbr As Device.Address.CAbbr
                    Dim newGroupAbbr As Device.Address.CGroupAbbr
                    Dim newProgramKey As Device.Address.CProgramKey
                    ' One placeholder per slot, numbered with "D3". For example, 7 becomes "007"
                    ' and 1500 stays "1500", so numbers pad to three digits but are not clipped
                    ' above 999.
                    For count As Integer = 1 To 2000
                        newAbbr = New Device.Address.CAbbr
                        newAbbr.AbbrNo = count.ToString("D3")
                        newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                        ' Each entry goes in as newAbbr.Copy, and a fresh object is created on
                        ' every iteration.
                        .AbbrCollection.Add(newAbbr.Copy)
                    Next

                    For count As Integer = 1 To 100
                        newGroupAbbr = New Device.Address.CGroupAbbr
                        newGroupAbbr.GroupAbbrNo = count.ToString("D3")
                        newGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                        .GroupAbbrCollection.Add(newGroupAbbr.Copy)
                    Next

                    For count As Integer = 1 To 400
                        newProgramKey = New Device.Address.CProgramKey
                        newProgramKey.KeyNo = count.ToString("D3")
                        newProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                        .ProgramKeyCollection.Add(newProgramKey.Copy)
                    Next
                End With

                With .DeviceDataB02.Authentication
                    ' The B02 data uses device authentication with account-password tracking. The
                    ' VLAN copy below overrides only the track type.
                    .AuthSetting.AuthMode.AuthType = "Device"
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                End With

                '名称登録設定
                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                    Dim content As Device.AdminSetting.Permanent.Parameter.CContentSetting
                    ' Ten empty scan name entries are created for each of content, subject, prefix
                    ' and suffix. They are numbered "1" to "10" with no padding, unlike the
                    ' address numbers.
                    For i As Integer = 1 To 10
                        content = New Device.AdminSetting.Permanent.Parameter.CContentSetting
                        content.ContentNo = i.ToString
                        .ContentSettingList.Add(content)
                    Next

                    Dim subject As Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    For i As Integer = 1 To 10
                        subject = New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                        subject.SubjectNo = i.ToString
                        .SubjectSettingList.Add(subject)
                    Next

                    Dim prefix As Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    For i As Integer = 1 To 10
                        prefix = New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                        prefix.Index = i.ToString
                        .PrefixSettingList.Add(prefix)
                    Next

                    Dim suffix As Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    For i As Integer = 1 To 10
                        suffix = New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                        suffix.Index = i.ToString
                        .SuffixSettingList.Add(suffix)
                    Next
                End With
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"

                'VLANの設定
                .DeviceDataB02VLAN = .DeviceDataB02.Copy
                .IsVLANEnable = True
                .DeviceDataB02VLAN.Authentication.AuthSetting.TrackMode.TrackType = "None"
            End With
            Return ret
        End Function

        ''' <summary>
        ''' ローカルファイルに関する宣言情報を書き込みます
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">適用装置基本情報</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="cryptoKey">書き込み用暗号キー</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, _
                                                    ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                                    ByVal _DataFolderPath As String, _
                                                    ByVal cryptoKey As String _
                                                    ) As Boolean

            ' EditFlagの変更
            With _Device.DeviceData.Address
                ' Appended and Modified entries become NoChange. A Deleted entry is replaced by a
                ' blank object that keeps only its number and is marked NotRegistered. The slot
                ' stays, so collection size and numbering never change here. For example, slot
                ' "012" marked Deleted becomes an empty NotRegistered "012".
                For i As Integer = 0 To .AbbrCollection.Count - 1
                    Dim dat As Device.Address.CAbbr = .AbbrCollection(i)
                    Select Case dat.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                            dat.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            dat = New Device.Address.CAbbr With {.AbbrNo = dat.AbbrNo, .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                    End Select
                    ' The write-back is needed because dat may now be a new object rather than the
                    ' one held in the collection.
                    .AbbrCollection.Item(i) = dat
                Next
                ' Group entries follow the same rules as the single address entries above.
                For i As Integer = 0 To .GroupAbbrCollection.Count - 1
                    Dim dat As Device.Address.CGroupAbbr = .GroupAbbrCollection(i)
                    Select Case dat.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                            dat.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            dat = New Device.Address.CGroupAbbr With {.GroupAbbrNo = dat.GroupAbbrNo, .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                    End Select
                    .GroupAbbrCollection.Item(i) = dat
                Next
                ' Program keys follow the same rules, keeping KeyNo for deleted slots.
                For i As Integer = 0 To .ProgramKeyCollection.Count - 1
                    Dim dat As Device.Address.CProgramKey = .ProgramKeyCollection(i)
                    Select Case dat.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                            dat.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            dat = New Device.Address.CProgramKey With {.KeyNo = dat.KeyNo, .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                    End Select
                    .ProgramKeyCollection.Item(i) = dat
                Next
            End With
            ' This first pass only normalises flags. Deleted users keep their flag so the next
            ' pass can find and remove them, and flags outside the listed cases are left as they
            ' are.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim user As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.NoChange
                        user.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
                End Select

                _Device.DeviceData.Authentication.UserCollection.Item(i) = user
            Next

            'すでに削除されたユーザは削除
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' The loop walks backwards so that RemoveAt never shifts an index still to be
                ' visited.
                Dim user As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                    Case Else
                End Select
            Next

            'データのインデックスの更新
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' After removals, users are renumbered densely from 1. For example, users A, B
                ' (Deleted) and C become A and C with AuthNo "1" and "2" in both setting and
                ' counter.
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
            Next

            '管理者グループの更新
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                ' Tracks go through the same normalise, remove and renumber sequence as users.
                Dim track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.NoChange
                        track.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
                End Select

                _Device.DeviceData.Authentication.TrackCollection.Item(i) = track
            Next

            'すでに削除されたユーザは削除
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                ' Deleted tracks are removed in reverse for the same index reason as with users.
                Dim track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    Case Else
                End Select
            Next

            'データのインデックスの更新
            For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                ' TrackID in both setting and counter is rewritten to the track's new 1-based
                ' position.
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString
            Next

            ' B01 and B02 are replaced with copies of the cleaned DeviceData, so all three hold
            ' the same content when saved. These lines must follow the cleanup, or the copies
            ' would keep the stale flags.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy

            Dim bkcon As CCommonBackupContainer
            Dim filename As String

            bkcon = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' The path has no separator added, matching LoadLocalFile, so _DataFolderPath must end
            ' with one.
            filename = _DataFolderPath + _DeviceManagementInfo.LocalFileName

            ' The result is the factory's save result. All edits above were made on the caller's
            ' _Device, and they persist even if saving fails.
            Return CBackupDataFactory.SaveWithCryptoTo(bkcon, filename, cryptoKey)


        End Function

        ''' <summary>
        ''' ローカルファイルに関する宣言情報を書き込みます
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">適用装置基本情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, _
                                            ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _FileName As String, _
                                            ByVal cryptoKey As String _
                                            ) As Boolean

            ' DeviceData and DeviceDataB01 are cleared on the caller's object before the container
            ' is built. They are left out of the file and stay cleared after return.
            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            Dim bkcon As CCommonBackupContainer
            Dim filename As String

            ' Unlike SaveToCacheFile, this uses CreateBackupContainer and writes to the caller's
            ' full file name.
            bkcon = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            filename = _FileName

            Return CBackupDataFactory.SaveWithCryptoTo(bkcon, filename, cryptoKey)
        End Function
        ''' <summary>
        ''' ローカルファイルに関する宣言情報を書き込みます
        ''' </summary>
        ''' <param name="_Device">読み込んだデータ</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_DeviceManagementInfo">適用装置基本情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, _
                                        ByVal _DataFolderPath As String, _
                                        ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                        ByVal cryptoKey As String _
                                        ) As Boolean

            ' As in ExportToFile, the caller's DeviceData and DeviceDataB01 are set to Nothing and
            ' remain so.
            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            Dim bkcon As CCommonBackupContainer
            Dim filename As String

            ' Builds a cache container rather than a backup container. A "\" is inserted between
            ' folder and file name, so _DataFolderPath is expected without a trailing separator,
            ' unlike in WriteToLocalFile.
            bkcon = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            filename = _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName

            Return CBackupDataFactory.SaveWithCryptoTo(bkcon, filename, cryptoKey)
        End Function

        ''' <summary>
        ''' Takes a full file name rather than a folder plus management info. There is no
        ''' zero-length check before loading, unlike LoadLocalFile.
        ''' </summary>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV71.CDevice
            ' A failed load returns Nothing. A loaded file is expected to hold at least one MFP
            ' entry.
            Dim bkcon As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If bkcon Is Nothing Then
                Return Nothing
            End If
            ' The Device is returned from the first MFP entry as held in the container, without
            ' copying.
            Return bkcon.MfpDataList(0).IntegratedMfpData.Device
        End Function
    End Class
End Namespace
