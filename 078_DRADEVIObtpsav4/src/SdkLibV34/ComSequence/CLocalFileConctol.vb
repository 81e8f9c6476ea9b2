' Reads and writes device data as encrypted backup containers through CBackupDataFactory: a
' per-device local file, export files and cache files. SaveLocalFile either builds a new device
' from management info with createNewDeviceData or re-saves an existing file under a new name and
' key. WriteToLocalFile normalizes edit flags and drops deleted users and tracks before saving,
' while ExportToFile and SaveToCacheFile clear DeviceData and DeviceDataB01 on the caller's object
' first. The loaders read back the device of entry 0 of MfpDataList. All members are Shared and
' keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Namespace SdkLibV34.ComSequence
    ''' <summary>
    ''' ローカルファイル保存・取込時に使用するユーティリティークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLocalFileConctol
        ''' <summary>
        ''' An empty loadFilename selects the new-file branch, and loadFilename must not be Nothing
        ''' because Equals is called on it. In the load branch the file is read with loadCryptoKey
        ''' and written with saveCryptoKey, so this can re-key or rename a file. The result is False
        ''' when the load returns Nothing or the format is not "4.0"; otherwise it is the result of
        ''' SaveWithCryptoTo.
        ''' </summary>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' The False default is what is returned when the loaded container is Nothing, since
            ' that path never assigns bResult.
            Dim bResult As Boolean = False
            Dim backupContainer As BackupV34.CCommonBackupContainer = Nothing
            ' 新規ファイルの場合
            If loadFilename.Equals("") Then
                ' 新規用のバックアップデータに変換
                Dim device As DataObjectV34.CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The new device and the converted management info are wrapped in one container,
                ' which is then saved with saveCryptoKey.
                backupContainer = BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)

                ' バックアップデータの保存
                bResult = BackupV34.CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
            Else
                ' バックアップファイルの取り込み
                backupContainer = BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                If Not backupContainer Is Nothing Then
                    ' ファイルの形式によって保存処理
                    If backupContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                        ' Only the exact string "4.0" passes this test, so a file whose header
                        ' says "3.2" is not written and the method returns False.
                        bResult = BackupV34.CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
                    Else
                        bResult = False
                    End If
                End If
            End If

            Return bResult
        End Function

        ''' <summary>
        ''' Each null or empty level returns Nothing instead of throwing: a failed load, no
        ''' MfpDataList, an empty list, a null first entry, or a null IntegratedMfpData. Only entry
        ''' 0 is read, and any later entries are ignored.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String, loadCryptoKey As String) As DataObjectV34.CDevice
            Dim backupContainer As BackupV34.CCommonBackupContainer = Nothing
            ' 比較元ファイルの取り込み
            backupContainer = BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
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
            ' Device itself is not checked for Nothing before Copy is called, and the caller
            ' receives the result of Copy rather than the stored object.
            Return backupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy
        End Function

        ''' <summary>
        ''' ローカルファイルから読み込む
        ''' </summary>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="cryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(_DataFolderPath As String, _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, cryptoKey As String) As CDevice
            ' The path is the folder and LocalFileName joined with no separator, so
            ' _DataFolderPath must already end with one, as in "C:\Data\" joined with "dev.data".
            ' An existing empty file returns Nothing before decryption is tried, while a missing
            ' file still goes to the loader, whose result decides the outcome.
            Dim backupContainer As BackupV34.CCommonBackupContainer = Nothing
            ' ファイルチェック
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                Dim fi As System.IO.FileInfo
                ' FileInfo is used only to read Length, and the reference is dropped right after.
                fi = New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                Dim Length As Long = fi.Length
                fi = Nothing
                ' ファイルのサイズが０の場合はnullを返す
                If Length = 0 Then
                    Return Nothing
                End If
            End If
            ' ローカルファイルの読み込み
            backupContainer = BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If backupContainer Is Nothing Then
                Return Nothing
            End If
            ' Unlike GetDeviceData, this does not check MfpDataList or its first entry, and it
            ' returns the stored Device object itself.
            Return backupContainer.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' MFPから取得した装置データで、デフォルトのオリジナルデータ（Op_Default_xxx.data）を作成
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">MFPからの情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData(_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CDevice
            ' Builds the device for a new local file. Identity fields come from the management
            ' info, every support flag is set through Boolean.TrueString or FalseString strings,
            ' and the address book is filled with empty slots whose counts match the MaxEntry and
            ' MaxValue strings set just before the loops. All of this is written into
            ' DeviceDataB02.
            Dim _Device As New CDevice
            ' デバイス管理設定
            With _Device
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                ' MarketArea is stored only under the nested DeviceGeneralInfo path, not as a
                ' top-level device field.
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName
                '　機能サポート
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    ' Fax2 is the only support flag set to "False"; the other support flags and
                    ' Hdd.Installed are set to "True".
                    .SupportFunction.Fax2 = Boolean.FalseString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With

                ' 最大登録数設定 
                ' ユーザー情報最大登録数
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                ' 短縮最大登録数 
                .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
                ' グループ短縮最大登録数
                .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
                ' プログラムキー最大登録数
                .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

                '宛先リスト作成
                With .DeviceDataB02.Address
                    ' 個別宛先(短縮)の作成
                    For i As Integer = 1 To 2000
                        ' Makes 2000 empty abbreviation slots to match the MaxValue of "2000".
                        ' "D3" pads to at least three digits, so 1 gives "001" and 1000 gives
                        ' "1000". Each slot is flagged Appended and added as its Copy. If the loop
                        ' bound changes, the MaxValue string should change with it.
                        Dim AbbrItem As New DataObjectV34.Device.Address.CAbbr
                        AbbrItem.AbbrNo = i.ToString("D3")
                        AbbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                        .AbbrCollection.Add(AbbrItem.Copy)
                    Next
                    ' グループ短縮宛先の作成
                    For i As Integer = 1 To 100
                        ' Makes 100 group slots numbered "001" to "100", matching the MaxValue of
                        ' "100".
                        Dim GroupAbbrItem As New DataObjectV34.Device.Address.CGroupAbbr
                        GroupAbbrItem.GroupAbbrNo = i.ToString("D3")
                        GroupAbbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                        .GroupAbbrCollection.Add(GroupAbbrItem.Copy)
                    Next
                    ' プログラムキー宛先の作成
                    For i As Integer = 1 To 400
                        ' Makes 400 program key slots numbered "001" to "400", matching the
                        ' MaxValue of "400".
                        Dim ProgramKeyItem As New DataObjectV34.Device.Address.CProgramKey
                        ProgramKeyItem.KeyNo = i.ToString("D3")
                        ProgramKeyItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                        .ProgramKeyCollection.Add(ProgramKeyItem.Copy)
                    Next
                End With

                '認証設定
                With .DeviceDataB02.Authentication
                    '認証方式：装置データ管理
                    .AuthSetting.AuthMode.AuthType = "Device"
                    'カードタイプ：アカウント名とパスワード
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                End With

                'スキャン設定
                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                    ' コンテンツ設定
                    For i As Integer = 1 To 10
                        ' The scan lists get ten entries each, numbered "1" to "10" with plain
                        ' ToString and no padding. Unlike the address slots, they are added
                        ' directly without Copy.
                        Dim iContent As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
                        iContent.ContentNo = i.ToString
                        .ContentSettingList.Add(iContent)
                    Next
                    ' 件名設定
                    For i As Integer = 1 To 10
                        Dim iSubject As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                        iSubject.SubjectNo = i.ToString
                        .SubjectSettingList.Add(iSubject)
                    Next
                    ' プリフィックス設定
                    For i As Integer = 1 To 10
                        ' Prefix and suffix entries store their number in Index rather than in a
                        ' ...No field.
                        Dim iPrefix As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                        iPrefix.Index = i.ToString
                        .PrefixSettingList.Add(iPrefix)
                    Next
                    ' サフィックス設定
                    For i As Integer = 1 To 10
                        Dim iSuffix As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                        iSuffix.Index = i.ToString
                        .SuffixSettingList.Add(iSuffix)
                    Next
                End With
            End With
            Return _Device
        End Function

        ''' <summary>
        ''' 結合済みの装置データを、MFP/plugin別のオリジナルデータ（Op_Default_xxx.data）に分割して保存する
        ''' </summary>
        ''' <param name="_Device">結合済み装置データ</param>
        ''' <param name="_DeviceManagementInfo">MFP管理Info</param>
        ''' <param name="_DataFolderPath">Dataフォルダパス</param>
        ''' <returns>True･･･成功</returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(_Device As CDevice, _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _DataFolderPath As String, cryptoKey As String) As Boolean
            ' Mutates the caller's _Device in place and works on DeviceData, not DeviceDataB02.
            ' Address slots keep their count and numbers, deleted users and tracks are removed and
            ' the rest renumbered, and then both original copies are rebuilt from the result
            ' before saving.
            Dim bResult As Boolean = False
            With _Device

                ' 削除された項目をテーブルから除く。
                ' アドレス帳

                Dim iAbbrIndex As Integer = 0
                ' 個別宛先(短縮)の作成
                For i As Integer = iAbbrIndex To _Device.DeviceData.Address.AbbrCollection.Count - 1
                    ' Registered and Modified entries become Modified. A deleted entry is replaced
                    ' by a blank CAbbr that keeps its AbbrNo and is flagged Appended, so slot
                    ' "015" stays "015" but is empty. Entries with any other flag, such as
                    ' Appended, pass through unchanged.
                    Dim _Abbr As DataObjectV34.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)
                    Select Case _Abbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.deleted
                            ' 削除されたデータは空の新規データとしてセットしておく
                            Dim AbbrItem As New DataObjectV34.Device.Address.CAbbr
                            AbbrItem.AbbrNo = _Abbr.AbbrNo
                            AbbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            _Abbr = AbbrItem
                    End Select
                    ' The write-back is needed because _Abbr may now point to the new blank object
                    ' rather than the one stored in the collection.
                    _Device.DeviceData.Address.AbbrCollection.Item(i) = _Abbr
                Next

                Dim iGroupAbbrIndex As Integer = 0
                'グループ短縮の作成
                For i As Integer = iGroupAbbrIndex To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                    ' Group slots follow the same rule: a deleted entry becomes a blank Appended
                    ' entry with the same GroupAbbrNo, so numbering has no gaps.
                    Dim _GroupAbbr As DataObjectV34.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(i)
                    Select Case _GroupAbbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _GroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.deleted
                            ' 削除されたデータは空の新規データとしてセットしておく
                            Dim GroupAbbrItem As New DataObjectV34.Device.Address.CGroupAbbr
                            GroupAbbrItem.GroupAbbrNo = _GroupAbbr.GroupAbbrNo
                            GroupAbbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            _GroupAbbr = GroupAbbrItem
                    End Select
                    _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = _GroupAbbr
                Next
                Dim iProgramKey As Integer = 0
                'プログラムキー宛先の作成
                For i As Integer = iProgramKey To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                    ' Program keys follow the same rule, keeping KeyNo on the blank replacement.
                    Dim _ProgramKey As DataObjectV34.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)
                    Select Case _ProgramKey.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _ProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.deleted
                            ' 削除されたデータは空の新規データとしてセットしておく
                            Dim ProgramKeyItem As New DataObjectV34.Device.Address.CProgramKey
                            ProgramKeyItem.KeyNo = _ProgramKey.KeyNo
                            ProgramKeyItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            _ProgramKey = ProgramKeyItem
                    End Select
                    _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = _ProgramKey
                Next

                ' ユーザー
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    ' First pass over users: Registered and Modified become Modified. Deleted
                    ' users are left for the next pass.
                    Dim _User As DataObjectV34.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                    Select Case _User.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                            _User.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    _Device.DeviceData.Authentication.UserCollection.Item(i) = _User
                Next
                ' Deleted users are removed walking from the end, so RemoveAt never shifts an
                ' index not yet visited. For example, [A, B deleted, C] visits C, removes B, then
                ' visits A.
                For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim _User As DataObjectV34.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                    Select Case _User.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.deleted
                            _Device.DeviceData.Authentication.UserCollection.RemoveAt(i) ' 削除済みは最終保存には含めない
                    End Select
                Next
                ' After removal, both AuthNo fields are set to the 1-based position. With [A, C]
                ' left, A gets "1" and C gets "2", so gaps left by deleted users close up, unlike
                ' the address slots.
                For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                    _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
                Next

                ' トラック
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    ' Tracks go through the same three passes as users: flag normalization, then
                    ' removal of deleted entries from the end.
                    Dim _Track As DataObjectV34.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                    Select Case _Track.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                            _Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    _Device.DeviceData.Authentication.TrackCollection.Item(i) = _Track
                Next
                For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim _Track As DataObjectV34.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                    Select Case _Track.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.deleted
                            _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i) ' 削除済みは最終保存には含めない
                    End Select
                Next
                ' TrackID in both TrackSetting and TrackCounter is renumbered from "1" in list
                ' order after removal.
                For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                    _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString
                    _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString
                Next
            End With

            ' オリジナルデータ情報更新
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            ' DeviceDataB01, set just before this, and DeviceDataB02 are both rebuilt from the
            ' cleaned DeviceData, so the saved originals hold no deleted entries.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy

            'オリジナルデータ（Op_Default_xxx.data）を作成する。
            Dim BackupContainer As BackupV34.CCommonBackupContainer
            BackupContainer = BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' The path uses the same separator-free join as LoadLocalFile, so the file written
            ' here is the one LoadLocalFile reads for the same folder string.
            Dim filename As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            bResult = BackupV34.CBackupDataFactory.SaveWithCryptoTo(BackupContainer, filename, cryptoKey)
            Return bResult
        End Function
        ''' <summary>
        ''' Clears DeviceData and DeviceDataB01 on the caller's own object, so only DeviceDataB02
        ''' and the other fields go into the export. After this call, WriteToLocalFile on the same
        ''' object would dereference Nothing at DeviceData.Address. _FileName is used as the full
        ''' path unchanged.
        ''' </summary>
        Public Shared Function ExportToFile(_Device As CDevice, _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _FileName As String, cryptoKey As String) As Boolean
            Dim bResult As Boolean = False
            With _Device
                ' デバイスデータは出力しない
                _Device.DeviceData = Nothing
                _Device.DeviceDataB01 = Nothing
            End With
            Dim BackupContainer As BackupV34.CCommonBackupContainer
            BackupContainer = BackupV34.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Dim filename As String = _FileName
            bResult = BackupV34.CBackupDataFactory.SaveWithCryptoTo(BackupContainer, filename, cryptoKey)
            Return bResult
        End Function

        ''' <summary>
        ''' Clears the same two fields on the caller's object, but builds the container with
        ''' CreateCacheContainer instead of CreateBackupContainer.
        ''' </summary>
        Public Shared Function SaveToCacheFile(_Device As CDevice, _DataFolderPath As String, _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, cryptoKey As String) As Boolean
            Dim bResult As Boolean = False
            With _Device
                ' デバイスデータは出力しない
                _Device.DeviceData = Nothing
                _Device.DeviceDataB01 = Nothing
            End With
            Dim BackupContainer As BackupV34.CCommonBackupContainer
            BackupContainer = BackupV34.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' This path inserts "\" between folder and file name, whereas WriteToLocalFile and
            ' LoadLocalFile do not. So "C:\Data" gives "C:\Data\dev.data" here, while those
            ' methods need "C:\Data\" to reach the same file.
            Dim filename As String = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName
            bResult = BackupV34.CBackupDataFactory.SaveWithCryptoTo(BackupContainer, filename, cryptoKey)
            Return bResult
        End Function

        ''' <summary>
        ''' A file that fails to load returns Nothing; otherwise it must hold at least one MFP entry,
        ''' because the other checks made in GetDeviceData are not made here. The stored Device is
        ''' returned without Copy.
        ''' </summary>
        Public Shared Function ImportLocalFile(_FileName As String, cryptoKey As String) As CDevice
            ' _FileName is passed to the loader as a complete path, with no folder joined to it.
            Dim mfpBackupContainer As BackupV34.CCommonBackupContainer = BackupV34.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If mfpBackupContainer Is Nothing Then
                Return Nothing
            End If
            Return mfpBackupContainer.MfpDataList(0).IntegratedMfpData.Device
        End Function
    End Class
End Namespace
