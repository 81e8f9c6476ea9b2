' Loads and saves a device data object (v4.DataObjectV322.CDevice) as encrypted local files
' through CBackupDataFactory, wrapping it in a CCommonBackupContainer built from the converted
' device management info. The loading paths decrypt a file with a key and take the device from the
' first MfpDataList entry, while the saving paths build a container and pass it to
' SaveWithCryptoTo. When no source file exists, createNewDeviceData builds a blank device with
' fixed capacities and numbered empty address slots. WriteToLocalFile normalizes edit flags on
' DeviceData, then copies it into DeviceDataB01 and DeviceDataB02. ExportToFile and
' SaveToCacheFile instead clear DeviceData and DeviceDataB01 on the passed device before saving.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV322

Namespace SdkLibV322.ComSequence
    ''' <summary>
    ''' Every member is Shared and the class has no fields, so each call works only through its
    ''' arguments and CBackupDataFactory.
    ''' </summary>
    Public Class CLocalFileConctol

#Region "パブリック関数"

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' PSAデータ（V40)形式のファイルの情報やデータを更新する
        ''' </summary>
        ''' <param name="loadFilename">情報を読み出すファイル名</param>
        ''' <param name="saveFileName">情報を更新するファイル名</param>
        ''' <param name="saveCryptoKey">保存ファイルの暗号鍵</param>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            '新規ファイル作成
            If loadFilename.Equals("") Then
                ' An empty loadFilename means there is no source file, so a blank device is built
                ' from the management info and saved as a fresh container, and loadCryptoKey is
                ' not used; loadFilename must not be Nothing, since Equals is called on it before
                ' this branch.
                Dim _NewDevice As v4.DataObjectV322.CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The container header comes from the converted management info and the body from
                ' the new device, the same pairing WriteToLocalFile and ExportToFile use.
                Dim _NewBackupData As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _NewDevice)

                '保存を試行
                Return CBackupDataFactory.SaveWithCryptoTo(_NewBackupData, saveFileName, saveCryptoKey)

                '既存ファイルの更新
            Else
                ' An existing file is decrypted with loadCryptoKey and written unchanged to
                ' saveFileName with saveCryptoKey, so this branch copies or re-encrypts it and
                ' ignores _DeviceManagementInfo; only a FileFormatVersion of exactly "4.0" is
                ' re-saved, and any other version falls through to the final Return False.
                Dim _File As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                '読み込み失敗
                If _File Is Nothing Then
                    ' A Nothing container from the load is reported as False without writing
                    ' anything.
                    Return False
                End If

                'バージョンが4.0であれば更新処理実行
                If _File.FileHeader.FileFormatVersion.Equals("4.0") Then

                    '保存を試行
                    Return CBackupDataFactory.SaveWithCryptoTo(_File, saveFileName, saveCryptoKey)
                End If
            End If
            '失敗時(ここにくることがあるのか??)
            Return False
        End Function

        ''' <summary>
        ''' Decrypts the file and returns Device.Copy() from the first MfpDataList entry rather than
        ''' the loaded instance, and returns Nothing at each missing step: failed load, no list,
        ''' empty list, a Nothing first entry or a Nothing IntegratedMfpData.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String, loadCryptoKey As String) As v4.DataObjectV322.CDevice

            Dim _File As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If _File Is Nothing Then
                Return Nothing
            End If

            If _File.MfpDataList Is Nothing Then
                Return Nothing
            End If

            ' An empty list would make the index (0) below throw, so it is turned into Nothing
            ' here.
            If _File.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            If _File.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If

            If _File.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' Only the first entry is read, and any further MfpDataList entries are ignored.
            Return _File.MfpDataList(0).IntegratedMfpData.Device.Copy()
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定されたフォルダからキャッシュファイルを読み込み、デバイスデータオブジェクトに変換する
        ''' </summary>
        ''' <param name="_DataFolderPath">データフォルダのパス</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理に格納されている、IPアドレス、機種、SOIDを取得する</param>
        ''' <returns>キャッシュファイルから読み込んだデバイスデータオブジェクトを返す。</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As v4.DataObjectV322.CDevice

            ' The path is the folder string joined directly to LocalFileName with no separator
            ' added, so _DataFolderPath must already end with one; SaveToCacheFile inserts "\"
            ' itself instead.
            If File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                Dim _Dir As New FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                '容量が0だった場合
                If _Dir.Length = 0 Then
                    ' A zero-length file is treated as no data and gives Nothing without any
                    ' attempt to decrypt it; a missing file skips this check and still goes to the
                    ' loader, whose result decides what is returned.
                    Return Nothing
                End If
            End If

            ' Uses the same path as the existence check above, with cryptoKey as the decryption
            ' key.
            Dim _File As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If _File Is Nothing Then
                Return Nothing
            End If

            ' Returns the loaded Device instance itself from the first MfpDataList entry, not a
            ' copy as GetDeviceData does; an empty list makes this index throw.
            Return _File.MfpDataList(0).IntegratedMfpData.Device
        End Function

#End Region

#Region "プライベート関数"
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 新規にデバイスデータのオブジェクトを作成する(ファイルが無い場合のみ)
        ''' </summary>
        ''' <returns>新規に生成したデバイスデータ</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As v4.DataObjectV322.CDevice
            ' Builds the in-memory device for a file that does not exist yet; only DeviceDataB02
            ' is filled in here, which is the part that ExportToFile and SaveToCacheFile keep when
            ' they save.
            Dim _Device As New v4.DataObjectV322.CDevice

            With _Device
                ' Identity fields are copied straight from the management info, the same source
                ' SaveLocalFile converts into the container header.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With

                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                ' サポートしている機能情報を設定
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Capability flags are stored as the strings Boolean.TrueString and
                    ' Boolean.FalseString ("True"/"False"), not as Boolean values; copy, fax,
                    ' print, scan and HDD are marked present and Fax2 absent.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.FalseString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With

                ' ユーザー認証関連
                With .DeviceDataB02.Authentication.AuthCapability
                    ' Capacities are fixed strings rather than values read from a device: 1000
                    ' auth entries, and 2000, 100 and 400 slots for Abbr, GroupAbbr and
                    ' ProgramKey. The loops below create exactly those numbers of slots, so a
                    ' change here must be matched there.
                    .MaxEntry = "1000"
                End With

                ' アドレス関連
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

            ' アドレス関連
            Dim _Abbr As CAbbr = Nothing
            Dim _GroupAbbr As CGroupAbbr = Nothing
            Dim _ProgramKey As CProgramKey = Nothing

            With _Device.DeviceDataB02.Address
                ' Creates one empty slot for each number from 1 to 2000; D3 pads to at least three
                ' digits, so 1 becomes "001", 42 becomes "042" and 2000 stays "2000".
                For _LoopAbbr As Integer = 1 To 2000
                    _Abbr = New CAbbr
                    _Abbr.AbbrNo = _LoopAbbr.ToString("D3")
                    ' Each blank slot gets EditFlag 4, the same value WriteToLocalFile gives the
                    ' slots it rebuilds from deleted entries.
                    _Abbr.EditFlag = 4
                    .AbbrCollection.Add(_Abbr.Copy())
                Next
                ' GroupAbbr slots 001 to 100 and ProgramKey slots 001 to 400 follow the same
                ' numbering and flag value as Abbr.
                For _LoopGAbbr As Integer = 1 To 100
                    _GroupAbbr = New CGroupAbbr
                    _GroupAbbr.GroupAbbrNo = _LoopGAbbr.ToString("D3")
                    _GroupAbbr.EditFlag = 4
                    .GroupAbbrCollection.Add(_GroupAbbr.Copy())
                Next
                For _LoopPKey As Integer = 1 To 400
                    _ProgramKey = New CProgramKey
                    _ProgramKey.KeyNo = _LoopPKey.ToString("D3")
                    _ProgramKey.EditFlag = 4
                    .ProgramKeyCollection.Add(_ProgramKey.Copy())
                Next
            End With

            ' ユーザー認証関連
            With _Device.DeviceDataB02.Authentication
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            With _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                Dim _ContentSettingList As AdminSetting.Permanent.Parameter.CContentSetting = Nothing
                Dim _SubjectSettingList As AdminSetting.Permanent.Parameter.CSubjectSetting = Nothing
                Dim _PrefixSettingList As AdminSetting.Permanent.Parameter.CPrefixSetting = Nothing
                Dim _SuffixSettingList As AdminSetting.Permanent.Parameter.CSuffixSetting = Nothing

                ' Ten entries each of content, subject, prefix and suffix settings are numbered
                ' "1" to "10" with plain ToString, so unlike the address slots they are not
                ' zero-padded ("1", not "001").
                For _LoopContentSettingList As Integer = 1 To 10
                    _ContentSettingList = New AdminSetting.Permanent.Parameter.CContentSetting
                    _ContentSettingList.ContentNo = _LoopContentSettingList.ToString
                    .ContentSettingList.Add(_ContentSettingList)
                Next
                For _LoopSubjectSettingList As Integer = 1 To 10
                    _SubjectSettingList = New AdminSetting.Permanent.Parameter.CSubjectSetting
                    _SubjectSettingList.SubjectNo = _LoopSubjectSettingList.ToString
                    .SubjectSettingList.Add(_SubjectSettingList)
                Next
                For _LoopPrefixSettingList As Integer = 1 To 10
                    _PrefixSettingList = New AdminSetting.Permanent.Parameter.CPrefixSetting
                    _PrefixSettingList.Index = _LoopPrefixSettingList.ToString
                    .PrefixSettingList.Add(_PrefixSettingList)
                Next
                For _LoopSuffixSettingList As Integer = 1 To 10
                    _SuffixSettingList = New AdminSetting.Permanent.Parameter.CSuffixSetting
                    _SuffixSettingList.Index = _LoopSuffixSettingList.ToString
                    .SuffixSettingList.Add(_SuffixSettingList)
                Next
            End With
            ' Nothing is written to disk here; SaveLocalFile wraps this device in a new container
            ' and saves it.
            Return _Device
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' ローカルファイルにデバイスデータを書き込む。
        ''' </summary>
        ''' <param name="_Device">PSAバージョン3.0デバイスデータオブジェクト</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理に格納されている、IPアドレス、機種、SOIDを取得する</param>
        ''' <param name="_DataFolderPath">データフォルダのパス</param>
        ''' <returns>ローカルファイルに書き込めた場合にTrue。それ以外(書き込み失敗、対象ファイルが存在しない等)ではFalse。</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function WriteToLocalFile(ByVal _Device As v4.DataObjectV322.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean

            '---------------------------------------------------------------------------------
            '実機反映データをローカルファイルへ移す前に、この段階でローカルファイルデータを
            '書き込む形に修正
            '---------------------------------------------------------------------------------
            With _Device.DeviceData
                ' アドレス関連
                For LoopCount As Integer = 0 To .Address.AbbrCollection.Count - 1
                    ' Registered and Appended address entries both become Registered. A Deleted
                    ' entry is replaced by a blank slot that keeps the same AbbrNo and gets
                    ' EditFlag 4, so the collection keeps its length and numbering, and other
                    ' flags are left as they are.
                    Dim LoopAbbr As CAbbr = _Device.DeviceData.Address.AbbrCollection(LoopCount)
                    Select Case LoopAbbr.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended
                            LoopAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                        Case Common.CEnumDefine.EEditFlag.Deleted
                            Dim _abbr As New CAbbr
                            _abbr.AbbrNo = LoopAbbr.AbbrNo
                            _abbr.EditFlag = 4
                            LoopAbbr = _abbr
                    End Select
                    ' The slot is written back by index because the Deleted case swaps in a new
                    ' object; in the other cases the same object is stored again.
                    _Device.DeviceData.Address.AbbrCollection(LoopCount) = LoopAbbr
                Next

                ' GroupAbbr 修正
                For LoopCount As Integer = 0 To .Address.GroupAbbrCollection.Count - 1
                    ' GroupAbbr entries follow the same rule as Abbr, keeping GroupAbbrNo on the
                    ' rebuilt blank slot.
                    Dim LoopGroup As CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(LoopCount)
                    Select Case LoopGroup.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended
                            LoopGroup.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                        Case Common.CEnumDefine.EEditFlag.Deleted
                            Dim _groupAbbr As New CGroupAbbr
                            _groupAbbr.GroupAbbrNo = LoopGroup.GroupAbbrNo
                            _groupAbbr.EditFlag = 4
                            LoopGroup = _groupAbbr
                    End Select

                    _Device.DeviceData.Address.GroupAbbrCollection(LoopCount) = LoopGroup
                Next

                ' ProgramKey 修正
                For LoopCount As Integer = 0 To .Address.ProgramKeyCollection.Count - 1
                    ' ProgramKey entries follow the same rule as Abbr, keeping KeyNo on the
                    ' rebuilt blank slot.
                    Dim LoopProgram As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(LoopCount)
                    Select Case LoopProgram.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended
                            LoopProgram.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                        Case Common.CEnumDefine.EEditFlag.Deleted
                            Dim _ProgramKey As New CProgramKey
                            _ProgramKey.KeyNo = LoopProgram.KeyNo
                            _ProgramKey.EditFlag = 4
                            LoopProgram = _ProgramKey
                    End Select

                    _Device.DeviceData.Address.ProgramKeyCollection(LoopCount) = LoopProgram
                Next

                ' 認証関連－利用者 修正
                For LoopCount As Integer = .Authentication.UserCollection.Count - 1 To 0 Step -1
                    ' Users are handled differently from address slots: this pass turns Registered
                    ' and Appended into Registered, the next pass removes Deleted entries
                    ' outright, and the last pass renumbers the rest.
                    Dim LoopUserInfo As CUserInfo = _Device.DeviceData.Authentication.UserCollection(LoopCount)
                    Select Case LoopUserInfo.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                            LoopUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                    End Select
                    _Device.DeviceData.Authentication.UserCollection(LoopCount) = LoopUserInfo
                Next
                ' Removal runs from the last index down so that RemoveAt does not shift entries
                ' still to be visited; a forward loop would skip the item after each one removed.
                For LoopCount As Integer = .Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim LoopUserInfo As CUserInfo = _Device.DeviceData.Authentication.UserCollection(LoopCount)
                    Select Case LoopUserInfo.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Deleted
                            _Device.DeviceData.Authentication.UserCollection.RemoveAt(LoopCount)
                    End Select
                Next
                For LoopCount As Integer = 0 To .Authentication.UserCollection.Count - 1
                    ' AuthNo in both AuthUserSetting and AuthCounter is rebuilt from position,
                    ' counting from 1, overwriting any earlier number; with users A, B and C and B
                    ' deleted, A gets "1" and C gets "2".
                    _Device.DeviceData.Authentication.UserCollection(LoopCount).AuthUserSetting.AuthNo = (LoopCount + 1).ToString()
                    _Device.DeviceData.Authentication.UserCollection(LoopCount).AuthCounter.AuthNo = (LoopCount + 1).ToString()
                Next

                ' 認証関連－カード 修正
                For LoopCount As Integer = .Authentication.TrackCollection.Count - 1 To 0 Step -1
                    ' Track entries go through the same three passes as users: flag normalization,
                    ' backward removal of Deleted entries, then renumbering.
                    Dim loopTrackInfo As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(LoopCount)
                    Select Case loopTrackInfo.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                            loopTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                    End Select
                    _Device.DeviceData.Authentication.TrackCollection(LoopCount) = loopTrackInfo
                Next
                For LoopCount As Integer = .Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim loopTrackInfo As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(LoopCount)
                    Select Case loopTrackInfo.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Deleted
                            _Device.DeviceData.Authentication.TrackCollection.RemoveAt(LoopCount)
                    End Select
                Next
                For LoopCount As Integer = 0 To .Authentication.TrackCollection.Count - 1
                    ' TrackID in TrackSetting and TrackCounter is renumbered from 1 by position,
                    ' just as AuthNo is for users.
                    _Device.DeviceData.Authentication.TrackCollection(LoopCount).TrackSetting.TrackID = (LoopCount + 1).ToString()
                    _Device.DeviceData.Authentication.TrackCollection(LoopCount).TrackCounter.TrackID = (LoopCount + 1).ToString()
                Next
            End With

            ' 実機反映済みデータをファイル書き込みデータにコピー
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            ' The normalized DeviceData is copied into both DeviceDataB01 and DeviceDataB02, so
            ' all three hold the same content when the container is built; this has to come after
            ' the passes above, or the copies would carry flags that were not normalized.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            Dim _BackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' Folder and LocalFileName are joined with no separator, as in LoadLocalFile, so both
            ' use the same file for the same folder string.
            Dim _FileName As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName

            ' The Boolean result is the factory's save result, but _Device has already been
            ' changed in place whether or not the save succeeds.
            Return CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _FileName, cryptoKey)
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' デバイスデータをファイルに格納する。
        ''' </summary>
        ''' <param name="_Device">PSAバージョン3.0デバイスデータオブジェクト</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理に格納されている、IPアドレス、機種、SOIDを取得する</param>
        ''' <param name="_FileName">出力先のファイル名</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ExportToFile(ByVal _Device As v4.DataObjectV322.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

            ' DeviceData and DeviceDataB01 are set to Nothing on the caller's object before
            ' saving, so only DeviceDataB02 and the top-level fields go into the file, and the
            ' caller's device no longer has them after the call.
            With _Device
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            ' The container is built with CreateBackupContainer and saved to _FileName exactly as
            ' given, with no folder prefix.
            Dim _BackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Return CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _FileName, cryptoKey)

        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' キャッシュファイルを保存する
        ''' </summary>
        ''' <param name="_Device">デバイスデータ</param>
        ''' <param name="_DataFolderPath">キャッシュファイルフォルダパス</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="cryptoKey">暗号化鍵</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function SaveToCacheFile(ByVal _Device As v4.DataObjectV322.CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

            ' As in ExportToFile, DeviceData and DeviceDataB01 are cleared on the passed device,
            ' which stays changed after the call.
            With _Device
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            ' Of the save paths in this class, only this one uses CreateCacheContainer instead of
            ' CreateBackupContainer.
            Dim _BackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' A "\" is inserted between the folder and the file name here, so _DataFolderPath
            ' should not end with a separator; for example "cache" and "a.bin" give "cache\a.bin".
            Dim _FileName As String = _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName

            Return CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _FileName, cryptoKey)

        End Function

        ''' <summary>
        ''' A load that returns Nothing gives Nothing. An empty MFP list still ends in an
        ''' exception instead of Nothing.
        ''' </summary>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As v4.DataObjectV322.CDevice

            ' Loads from _FileName exactly as given, instead of building the path from a folder
            ' and LocalFileName as LoadLocalFile does, and has no zero-length file check.
            Dim _BackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

            If _BackupContainer Is Nothing Then
                Return Nothing
            End If

            ' The Device is returned as loaded, not through Copy() as GetDeviceData does.
            Return _BackupContainer.MfpDataList(0).IntegratedMfpData.Device

        End Function

#End Region
    End Class
End Namespace
