' Moves device data between encrypted backup-container files and CDevice objects through
' CBackupDataFactory, converting the plugin's device-management info with CConvertUtil whenever a
' container is built. Loading methods read a container and take the device from the first MFP
' entry, and saving methods wrap a device in a new container and write it with a crypto key.
' SaveLocalFile either seeds a new file from the defaults that createNewDeviceData builds or
' re-saves an existing 4.0-format file under a new key. WriteToLocalFile normalises edit flags,
' drops deleted users and tracks and renumbers the rest, then copies DeviceData into both backup
' slots before saving. ExportToFile and SaveToCacheFile clear DeviceData and DeviceDataB01 on the
' caller's object before saving, so the order in which these methods are called on one object
' matters.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin

Namespace SdkLibV55.ComSequence
    Public Class CLocalFileConctol

        ''' <summary>
        ''' Returns the factory's save result. When a load name is given, it returns False without
        ''' writing anything if loading fails or if the header's format version is anything other
        ''' than exactly "4.0". For example, a 4.0 file loaded with key A and saved with key B is
        ''' the same container rewritten under key B.
        ''' </summary>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, _
                                            ByVal loadCryptoKey As String, _
                                            ByVal saveFileName As String, _
                                            ByVal saveCryptoKey As String, _
                                            ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                            ) As Boolean
            ' An empty load name means there is no existing file, so a default device is built and
            ' saved straight away, and the load key is not used.
            If loadFilename.Equals("") Then
                Dim pCreateDevice As CDevice = createNewDeviceData(_DeviceManagementInfo)
                Dim pCreateBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), pCreateDevice)
                Return CBackupDataFactory.SaveWithCryptoTo(pCreateBackupContainer, saveFileName, saveCryptoKey)
            End If

            Dim pLoadBackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If (pLoadBackupContainer Is Nothing) Then
                Return False
            End If

            ' The comparison is exact, so a header of "4.00" or " 4.0" falls through to the final
            ' False.
            If (pLoadBackupContainer.FileHeader.FileFormatVersion.Equals("4.0")) Then
                ''.hvファイルが 4.0 フォーマットの場合
                'LoadFromFileWithCryptoメソッドで取得段階にV301になっているので、そのまま保存
                Return CBackupDataFactory.SaveWithCryptoTo(pLoadBackupContainer, saveFileName, saveCryptoKey)
            End If
            Return False
        End Function

        ''' <summary>
        ''' デバイスデータを取得する
        ''' </summary>
        ''' <param name="loadFilename">ロードファイル名</param>
        ''' <param name="loadCryptoKey">暗号化キー</param>
        ''' <returns></returns>
        ''' <remarks>SDK内部呼び出し専用</remarks>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
            ' Each link from the container to MfpDataList, its first item and IntegratedMfpData is
            ' tested, so a missing level yields Nothing instead of an exception. Only the first
            ' entry is read, and the method returns what Device.Copy yields rather than the
            ' container's own device instance.
            Dim _CommonBackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If (_CommonBackupContainer Is Nothing) Then
                Return Nothing
            End If
            If (_CommonBackupContainer.MfpDataList Is Nothing) Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList.Count() = 0 Then
                Return Nothing
            End If
            If (_CommonBackupContainer.MfpDataList(0) Is Nothing) Then
                Return Nothing
            End If
            If (_CommonBackupContainer.MfpDataList(0).IntegratedMfpData Is Nothing) Then
                Return Nothing
            End If
            Return _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy
        End Function

        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, _
                                             ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                             ByVal cryptoKey As String _
                                             ) As CDevice

            '既存ファイルが存在せず0バイトファイルができている可能性があるため。
            If File.Exists(_DataFolderPath + _DeviceManagementInfo.LocalFileName) Then
                ' A zero-byte file yields Nothing before decryption is attempted. A missing file
                ' skips this check and goes straight to the factory load. The path is the folder
                ' and LocalFileName joined with no separator, so the folder string must already
                ' end in one.
                Dim pFileInfo = New FileInfo(_DataFolderPath + _DeviceManagementInfo.LocalFileName)
                Dim len As Long = pFileInfo.Length
                pFileInfo = Nothing
                If len = 0 Then
                    Return Nothing
                End If
            End If

            Dim pCDeviceDic As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)
            If (pCDeviceDic Is Nothing) Then
                Return Nothing
            Else
                ' Returns the first MFP entry's device as held in the loaded container, without
                ' the Copy call that GetDeviceData makes.
                Return pCDeviceDic.MfpDataList(0).IntegratedMfpData.Device
            End If

        End Function

        ''' <summary>
        ''' Builds the default device used when no local file exists. Identity fields come from the
        ''' management info and everything else from fixed values, all written into DeviceDataB02
        ''' only. The maxima set below match the number of address slots generated afterwards: 2000
        ''' single, 100 group and 400 program-key entries.
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CDevice
            Dim pCreateDevice As New CDevice
            With pCreateDevice
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea            'Ver4.1.3276.22521対応
                End With

                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Support flags are stored as the strings "True" and "False" from
                    ' Boolean.TrueString and Boolean.FalseString, not as Boolean values.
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

                'アドレス帳コレクションの0番目
                With .DeviceDataB02.Address.AbbrConfiguration
                    .MaxValue = "2000"
                End With
                'アドレス帳グループコレクションの0番目
                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    .MaxValue = "100"
                End With
                'アドレス帳プログラムキーコレクションの0番目
                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    .MaxValue = "400"
                End With
            End With
            'アドレス帳にデフォルトデータ
            With pCreateDevice.DeviceDataB02.Address
                Dim pAbbreviations As DataObjectV55.Device.Address.CAbbr
                ' Pre-fills every slot so the address book has one entry per number.
                ' ToString("D3") pads to at least three digits: 1 gives "001", 99 gives "099" and
                ' 2000 gives "2000". Each entry is marked Registered, and a Copy of it is what
                ' gets added.
                For aryAbbrIndex As Integer = 1 To 2000
                    pAbbreviations = New DataObjectV55.Device.Address.CAbbr()
                    pAbbreviations.AbbrNo = aryAbbrIndex.ToString("D3")
                    pAbbreviations.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    .AbbrCollection.Add(pAbbreviations.Copy())
                Next
                Dim pGroupAbbreviations As DataObjectV55.Device.Address.CGroupAbbr
                ' Group numbers run from "001" to "100" under the same padding.
                For aryGroupAbbrIndex As Integer = 1 To 100
                    pGroupAbbreviations = New DataObjectV55.Device.Address.CGroupAbbr()
                    pGroupAbbreviations.GroupAbbrNo = aryGroupAbbrIndex.ToString("D3")
                    pGroupAbbreviations.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    .GroupAbbrCollection.Add(pGroupAbbreviations.Copy())
                Next
                Dim pProgramKey As DataObjectV55.Device.Address.CProgramKey
                ' Program-key numbers run from "001" to "400".
                For aryProgramKeyIndex As Integer = 1 To 400
                    pProgramKey = New DataObjectV55.Device.Address.CProgramKey()
                    pProgramKey.KeyNo = aryProgramKeyIndex.ToString("D3")
                    pProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    .ProgramKeyCollection.Add(pProgramKey.Copy())
                Next
            End With
            'レベル設定
            With pCreateDevice.DeviceDataB02.Authentication
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With
            'Webスキャン戦略項目（コンテンツ設定／件名設定／接頭辞設定／接尾辞設定）の設定
            With pCreateDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                ' The scan content, subject, prefix and suffix lists each get ten entries numbered
                ' "1" to "10" without padding, unlike the address numbers above.
                For nContent As Integer = 1 To 10
                    Dim pContent As New Device.AdminSetting.Permanent.Parameter.CContentSetting
                    pContent.ContentNo = nContent.ToString()
                    .ContentSettingList.Add(pContent)
                Next
                For nSubject As Integer = 1 To 10
                    Dim pSubject As New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    pSubject.SubjectNo = nSubject.ToString()
                    .SubjectSettingList.Add(pSubject)
                Next
                For nPrefix As Integer = 1 To 10
                    Dim pPrefix As New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    pPrefix.Index = nPrefix.ToString()
                    .PrefixSettingList.Add(pPrefix)
                Next
                For nSuffix As Integer = 1 To 10
                    Dim pSuffix As New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    pSuffix.Index = nSuffix.ToString()
                    .SuffixSettingList.Add(pSuffix)
                Next
            End With
            Return pCreateDevice
        End Function

        ''' <summary>
        ''' ローカルファイルへの書き込み
        ''' </summary>
        ''' <param name="_Device">保存するDevice情報</param>
        ''' <param name="_DeviceManagementInfo">保存するDevice管理情報</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <returns>成否</returns>
        ''' <remarks>SDK内部向け</remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, _
                                    ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                    ByVal _DataFolderPath As String, _
                                    ByVal cryptoKey As String _
                                    ) As Boolean

            ' pDevice refers to the same object as _Device, so every change made below, including
            ' the B01 and B02 copies, is what ends up in the container. The caller's object stays
            ' changed even if saving fails. The path is built as folder plus LocalFileName with no
            ' separator, the same way LoadLocalFile builds it.
            Dim pDevice = _Device

            'アドレス登録の更新処理
            For nAbbrIndex = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' Every address entry is kept. Registered and Modified become Modified, Deleted is
                ' replaced by a blank entry that holds only its number and is marked Registered,
                ' and other flags are left as they are. The entry count never changes here, so the
                ' fixed slot numbering survives.
                Dim pAbbr = _Device.DeviceData.Address.AbbrCollection.Item(nAbbrIndex)
                Select Case pAbbr.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                        '変更があった物は変更後フラグにする
                        pAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '削除する場合は状態を初期化する（初期化後フラグにする）
                        Dim pNewAbbr = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
                        pNewAbbr.AbbrNo = pAbbr.AbbrNo
                        pNewAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                        pAbbr = pNewAbbr
                    Case Else
                End Select
                _Device.DeviceData.Address.AbbrCollection.Item(nAbbrIndex) = pAbbr
            Next

            'グループ登録の更新処理
            For nGroupAbbrIndex = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                ' Same flag rules as for single entries, with the blank replacement keyed by
                ' GroupAbbrNo.
                Dim pAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(nGroupAbbrIndex)
                Select Case pAbbr.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                        '変更があった物は変更後フラグにする
                        pAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '削除する場合は状態を初期化する（初期化後フラグにする）
                        Dim pNewAbbr = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr
                        pNewAbbr.GroupAbbrNo = pAbbr.GroupAbbrNo
                        pNewAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                        pAbbr = pNewAbbr
                    Case Else
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(nGroupAbbrIndex) = pAbbr

            Next

            'プログラムキー登録の更新処理
            For nProgramKeyIndex = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                ' Same flag rules again for program keys, with the blank replacement keyed by
                ' KeyNo.
                Dim pProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(nProgramKeyIndex)
                Select Case pProgramKey.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                        '変更があった物は変更後フラグにする
                        pProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '削除する場合は状態を初期化する（初期化後フラグにする）
                        Dim pNewProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey
                        pNewProgramKey.KeyNo = pProgramKey.KeyNo
                        pNewProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                        pProgramKey = pNewProgramKey
                    Case Else
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(nProgramKeyIndex) = pProgramKey

            Next

            'ユーザー情報　未変更、単純変更、更新は単純変更で上書き
            For nAuthIndex As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' Only Registered and Modified change, both becoming Modified. Deleted is left
                ' untouched so the next pass can still find and remove it.
                Dim pUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(nAuthIndex)
                Select Case pUserInfo.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                        pUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(nAuthIndex) = pUserInfo
            Next

            '削除分と詰め直し
            '全同期依頼による差し替えに追加して減るケースも想定されるため追加してから新規作成順で詰め直し
            Dim counter As Integer

            'ユーザー情報　削除分
            For nAuthIndex As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' Walking from the end means RemoveAt never shifts items that have not been
                ' visited yet.
                Dim pUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(nAuthIndex)
                Select Case pUserInfo.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(nAuthIndex)
                End Select
            Next
            'ユーザー情報　詰め直し
            For counter = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' Numbers are reassigned densely from 1 in list order, in both the setting and the
                ' counter record. For example, users A, B (Deleted) and C become A with AuthNo "1"
                ' and C with AuthNo "2".
                _Device.DeviceData.Authentication.UserCollection.Item(counter).AuthUserSetting.AuthNo = (counter + 1).ToString
                _Device.DeviceData.Authentication.UserCollection.Item(counter).AuthCounter.AuthNo = (counter + 1).ToString
            Next

            'トラック情報　未変更、単純変更、更新は単純変更で上書き
            For nTrackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                ' Tracks go through the same three passes as users: flag update, removal of
                ' Deleted entries from the end, then dense renumbering of TrackID in both the
                ' setting and the counter record.
                Dim pTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(nTrackIndex)
                Select Case pTrackInfo.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                        pTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(nTrackIndex) = pTrackInfo
            Next

            'トラック情報　削除分
            For nTrackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim pTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(nTrackIndex)
                Select Case pTrackInfo.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(nTrackIndex)
                End Select
            Next
            'トラック情報　詰め直し
            For counter = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                _Device.DeviceData.Authentication.TrackCollection.Item(counter).TrackSetting.TrackID = (counter + 1).ToString
                _Device.DeviceData.Authentication.TrackCollection.Item(counter).TrackCounter.TrackID = (counter + 1).ToString
            Next

            ' Both backup slots receive what DeviceData.Copy returns after the cleanup, so the
            ' saved B01 and B02 match the normalised DeviceData.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy
            Dim pCreateBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), pDevice)

            Dim filePath As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName
            Dim tempResult = CBackupDataFactory.SaveWithCryptoTo(pCreateBackupContainer, filePath, cryptoKey)
            Return tempResult
        End Function

        ''' <summary>
        ''' 指定したファイル名でBackupContainer形式のファイルにデータを保存する
        ''' </summary>
        ''' <param name="_Device">保存するDevice情報</param>
        ''' <param name="_DeviceManagementInfo">保存するDevice管理情報</param>
        ''' <param name="_FileName">ファイル名</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, _
                                            ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _FileName As String, _
                                            ByVal cryptoKey As String _
                                            ) As Boolean
            ' Because pDevice is the same reference, DeviceData and DeviceDataB01 are cleared on
            ' the caller's object, and only the remaining data such as DeviceDataB02 goes into the
            ' container. WriteToLocalFile reads DeviceData, so it cannot be run on this object
            ' afterwards unless DeviceData is set again.
            Dim pDevice = _Device

            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing
            Dim pCreateBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), pDevice)
            ' _FileName is used as the complete path, unlike the folder-plus-name paths of the
            ' other save methods.
            Dim tempResult = CBackupDataFactory.SaveWithCryptoTo(pCreateBackupContainer, _FileName, cryptoKey)
            Return tempResult
        End Function

        ''' <summary>
        ''' 指定したファイル名でBackupContainer形式のファイルにデータを保存する
        ''' </summary>
        ''' <param name="_Device">保存するDevice情報</param>
        ''' <param name="_DeviceManagementInfo">保存するDevice管理情報</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, _
                                            ByVal _DataFolderPath As String, _
                                            ByVal _DeviceManagementInfo As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal cryptoKey As String _
                                            ) As Boolean
            ' Clears the same two members on the caller's object as ExportToFile, but builds the
            ' container with CreateCacheContainer instead of CreateBackupContainer.
            Dim pDevice = _Device

            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            'CreateCacheContainerでグループ・プログラムキーのID正規化（00->000)が行われる
            Dim pCreateBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), pDevice)

            ' A backslash is inserted between the folder and LocalFileName here, so
            ' _DataFolderPath is expected without a trailing separator, unlike in LoadLocalFile
            ' and WriteToLocalFile.
            Dim filePath As String = _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName
            Dim tempResult = CBackupDataFactory.SaveWithCryptoTo(pCreateBackupContainer, filePath, cryptoKey)
            Return tempResult
        End Function

        ''' <summary>
        ''' 指定したファイル名でBackupContainer形式のファイルを読み込む
        ''' </summary>
        ''' <param name="_FileName">ファイル名</param>
        ''' <returns>Device情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
            '成果物を読み込む
            Dim _CommonBackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            ' Follows the same load path as LoadLocalFile but without the zero-length check or
            ' path building. The first MFP entry's device is returned as held in the container.
            If (_CommonBackupContainer Is Nothing) Then
                Return Nothing
            End If

            'Sdk_CommonBackupContainerから必要な情報を抜き出す
            Dim pDevice As CDevice = _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device
            Return pDevice
        End Function

    End Class
End Namespace
