' Reads and writes encrypted device data files for one device by wrapping a CDevice in a backup
' container that CBackupDataFactory builds, loads or saves. New data starts from
' createNewDeviceData, which SaveLocalFile uses when no source file is given. WriteToLocalFile
' turns the edit flags and numbering in DeviceData into their saved form, copies the result into
' DeviceDataB01 and DeviceDataB02, and then saves it. GetDeviceData, LoadLocalFile and
' ImportLocalFile decrypt a file and return the Device of the first MfpDataList entry, giving
' Nothing when the container comes back as Nothing. ExportToFile and SaveToCacheFile clear
' DeviceData and DeviceDataB01 on the object passed in before saving, so the caller's device is
' changed by these calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV613.ComSequence
    ''' <summary>
    ''' Every member is Shared and the class holds no fields, so each call gets all of its paths,
    ''' keys and device data through its arguments.
    ''' </summary>
    Public Class CLocalFileConctol


        ''' <summary>
        ''' その他機能用ローカルファイル生成時に使用
        ''' </summary>
        ''' <param name="loadFilename"></param>
        ''' <param name="loadCryptoKey"></param>
        ''' <param name="saveFileName"></param>
        ''' <param name="saveCryptoKey"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String _
                                             , ByVal loadCryptoKey As String _
                                             , ByVal saveFileName As String _
                                             , ByVal saveCryptoKey As String _
                                             , ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            Dim backupContainer As BackupV613.CCommonBackupContainer

            ' An empty loadFilename selects building a fresh file instead of converting one.
            ' Because Equals is called on it, loadFilename must not be Nothing, or a
            ' NullReferenceException is raised before anything is written.
            If loadFilename.Equals("") Then
                ' 機器データの新規作成(初期状態としAdmin系フォルダ内容は作成済みとする)
                Dim deviceData As DataObjectV613.CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The new container pairs the converted management info with the freshly built
                ' device, whose defaults live in DeviceDataB02 only, and is saved straight away
                ' under saveCryptoKey.
                backupContainer = BackupV613.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), deviceData)
                Return BackupV613.CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
            Else
                ' Otherwise the existing file is decrypted with loadCryptoKey and, if accepted,
                ' saved again under saveFileName with saveCryptoKey. This code makes no change to
                ' the contents, so the call only re-encrypts a copy of the file.
                backupContainer = BackupV613.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                ' A Nothing container is treated as a failed load, and nothing is written.
                If backupContainer Is Nothing Then
                    Return False
                End If

                ' The version check is an exact string comparison. "4.0" is accepted, while "4.00"
                ' or "4.1" fall through and return False without saving.
                If backupContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                    Return BackupV613.CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
                End If

                Return False ' V4.0以外は受け付けない
            End If

        End Function

        ''' <summary>機器情報取得</summary>
        ''' <param name="loadFilename">機器情報ファイル</param>
        ''' <param name="loadCryptoKey">機器情報ファイル復号キー</param>
        ''' <returns>機器情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceData(ByVal loadFilename As String _
                                             , ByVal loadCryptoKey As String) As DataObjectV613.CDevice

            Dim backupContainer As BackupV613.CCommonBackupContainer
            backupContainer = BackupV613.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' Each link in the path MfpDataList(0).IntegratedMfpData is checked in turn, so an
            ' unreadable, empty or partly filled container returns Nothing instead of raising an
            ' exception. Only the first list entry is ever read.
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

            ' Returns the value that Device.Copy gives, not the container's own Device object.
            Return backupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy

        End Function

        ''' <summary>
        ''' ローカルファイルからデータを読み込む
        ''' 2015/02/25 autoSaveFile読込みに見直し
        ''' </summary>
        ''' <param name="_DataFolderPath">対象のファイルパス</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="cryptoKey"></param>
        ''' <returns>取得したデータを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV613.CDevice
            Dim backupContainer As BackupV613.CCommonBackupContainer

            'ファイルサイズが0(データ無)の場合の対応
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                ' The file path is _DataFolderPath joined directly to LocalFileName, so
                ' _DataFolderPath must already end with a separator. A file that exists but has
                ' zero length returns Nothing before any decryption is tried. A missing file skips
                ' this check and is left to LoadFromFileWithCrypto.
                Dim fileSize As Long = 0
                Dim fi As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                fileSize = fi.Length
                fi = Nothing

                If fileSize = 0 Then
                    Return Nothing
                End If
            End If

            ' Uses the same concatenated path and key as the size check above. WriteToLocalFile
            ' saves to this same location.
            backupContainer = BackupV613.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If backupContainer Is Nothing Then
                Return Nothing
            End If
            ' Returns the Device held by the first MfpDataList entry as it is, not Device.Copy as
            ' GetDeviceData does.
            Return backupContainer.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' 機器データの新規作成
        ''' </summary>
        Public Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As DataObjectV613.CDevice
            ' Builds a device in its initial state. HostAddress, MacAddress, SysName, FWVersion,
            ' SysObjectId, ModelName and MarketArea come from the management info, and every other
            ' value is a fixed default written into DeviceDataB02.
            Dim newDevice As New DataObjectV613.CDevice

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
                    ' Support flags are stored as the strings from Boolean.TrueString and
                    ' Boolean.FalseString. CopyInfo, Fax, Print, Scan and Hdd.Installed get
                    ' "True", and Fax2 to Fax4 get "False".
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
                    ' Limits are stored as strings. The MaxValue figures 2000, 100 and 400 match
                    ' the loop bounds below, which create exactly that many empty entries, so
                    ' changing one side alone leaves the stated limit and the collection size out
                    ' of step.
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
                ' 短縮の入り口
                For i As Integer = 1 To 2000

                    Dim abbr As New DataObjectV613.Device.Address.CAbbr
                    ' D3 pads to at least three digits: i = 7 gives "007", i = 123 gives "123" and
                    ' i = 2000 gives "2000". Each slot is added as abbr.Copy with EditFlag
                    ' NotRegistered, which marks an unused slot that still keeps its number.
                    abbr.AbbrNo = i.ToString("D3")
                    abbr.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .AbbrCollection.Add(abbr.Copy)

                Next

                ' グループ短縮の入り口
                For i As Integer = 1 To 100

                    Dim groupAbbr As New DataObjectV613.Device.Address.CGroupAbbr
                    ' Group numbers run from "001" to "100" with the same padding, and each is
                    ' added as a NotRegistered copy.
                    groupAbbr.GroupAbbrNo = i.ToString("D3")
                    groupAbbr.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(groupAbbr.Copy)

                Next

                ' プログラムキーの入り口
                For i As Integer = 1 To 400

                    Dim programKey As New DataObjectV613.Device.Address.CProgramKey
                    ' Program key numbers run from "001" to "400", added the same way.
                    programKey.KeyNo = i.ToString("D3")
                    programKey.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(programKey.Copy)

                Next
            End With

            With newDevice.DeviceDataB02.Authentication
                ' Default authentication settings for a new device are AuthType "Device" and
                ' TrackType "AccountPassword".
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

                ' スキャン設定メニュー情報の作成(初回のみ)
                For i As Integer = 1 To 10
                    ' Ten entries are created for each of the content, subject, prefix and suffix
                    ' lists, numbered "1" to "10" with a plain ToString. Unlike the address slots,
                    ' these numbers have no zero padding, and the objects are added directly
                    ' rather than through Copy.
                    Dim contentSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    contentSetting.ContentNo = i.ToString
                    .ContentSettingList.Add(contentSetting)
                Next

                For j As Integer = 1 To 10
                    Dim subjectSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subjectSetting.SubjectNo = j.ToString
                    .SubjectSettingList.Add(subjectSetting)
                Next

                For j As Integer = 1 To 10
                    Dim prefixSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    prefixSetting.Index = j.ToString
                    .PrefixSettingList.Add(prefixSetting)
                Next

                For k As Integer = 1 To 10
                    Dim suffixSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    suffixSetting.Index = k.ToString
                    .SuffixSettingList.Add(suffixSetting)
                Next

            End With

            Return newDevice
        End Function

        ''' <summary>
        ''' ローカルファイル(シーケンス中の書込用)にデータを書き込む
        ''' パスはイニシャライズにて設定されたローカルファイル格納場所
        ''' </summary>
        ''' <param name="_Device">対象のファイル</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_DataFolderPath">対象のファイルパス</param>
        ''' <param name="cryptoKey">暗号キー</param>
        ''' <returns>書き込み成否</returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV613.CDevice _
                                                , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                                , ByVal _DataFolderPath As String _
                                                , ByVal cryptoKey As String) As Boolean

            ' Works on DeviceData of the passed _Device in place: it maps each entry's EditFlag to
            ' its saved state and renumbers users and tracks. Only then does it copy DeviceData
            ' into DeviceDataB01 and DeviceDataB02 and save.
            With _Device

                '■===============================
                '■短縮対応
                '■===============================
                '● 短縮
                For i As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1

                    Dim _Abbr As DataObjectV613.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)

                    ' Appended and Registered become Modified. Deleted is replaced by a fresh
                    ' entry that keeps only AbbrNo and is NotRegistered, so the number of slots
                    ' never changes. Any other flag is left as it is. Example: slot "015" marked
                    ' Deleted comes back as an empty NotRegistered slot "015".
                    Select Case _Abbr.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                            _Abbr.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 初期状態に戻す
                            Dim _AbbrNew As New DataObjectV613.Device.Address.CAbbr With {.AbbrNo = _Abbr.AbbrNo _
                                                                                          , .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                            _Abbr = _AbbrNew

                    End Select

                    ' Writes back either the reflagged entry or its replacement at the same index.
                    ' The Deleted case needs this, because _Abbr then refers to a newly built
                    ' object.
                    _Device.DeviceData.Address.AbbrCollection(i) = _Abbr

                Next

                '● グループ短縮
                For i As Integer = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1

                    Dim _GroupAbbr As DataObjectV613.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)

                    ' Same mapping as for the abbreviation slots, with the replacement keeping
                    ' GroupAbbrNo.
                    Select Case _GroupAbbr.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                            _GroupAbbr.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 初期状態に戻す
                            Dim _GroupAbbrNew As New DataObjectV613.Device.Address.CGroupAbbr With {.GroupAbbrNo = _GroupAbbr.GroupAbbrNo _
                                                                                                    , .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                            _GroupAbbr = _GroupAbbrNew

                    End Select
                    _Device.DeviceData.Address.GroupAbbrCollection(i) = _GroupAbbr

                Next

                '● プログラムキー
                For i As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1

                    Dim _ProgramKey As DataObjectV613.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)

                    ' Same mapping again, with the replacement keeping KeyNo.
                    Select Case _ProgramKey.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                            _ProgramKey.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 初期状態に戻す
                            Dim _ProgramKeyNew As New DataObjectV613.Device.Address.CProgramKey With {.KeyNo = _ProgramKey.KeyNo _
                                                                                                     , .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                            _ProgramKey = _ProgramKeyNew

                    End Select

                    _Device.DeviceData.Address.ProgramKeyCollection(i) = _ProgramKey

                Next

                '■===============================
                '■ユーザ認証
                '■===============================
                '● ユーザ
                For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                    Dim _User As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

                    ' Users flagged Appended, Registered or Modified all end up Modified. Any
                    ' other flag, including Deleted, is skipped with Continue For, so those
                    ' entries are left for the removal pass below.
                    Select Case _User.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                            _User.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select

                    _Device.DeviceData.Authentication.UserCollection(i) = _User
                Next

                ' Unlike address slots, Deleted users are removed outright. The loop runs from the
                ' last index down, so RemoveAt never shifts an entry that has not been checked
                ' yet.
                For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                    Dim _User As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

                    Select Case _User.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.UserCollection.RemoveAt(i)
                    End Select

                Next

                ' Remaining users are renumbered from 1 in list order, on both AuthUserSetting and
                ' AuthCounter. Example: users A, B (Deleted) and C become A with AuthNo "1" and C
                ' with AuthNo "2".
                For i As Integer = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                    _Device.DeviceData.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString
                    _Device.DeviceData.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString
                Next


                '● トラック
                For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1

                    Dim _Track As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)

                    ' Tracks follow the same flag mapping as users: Appended, Registered and
                    ' Modified become Modified, and everything else is skipped.
                    Select Case _Track.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                            _Track.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select

                    _Device.DeviceData.Authentication.TrackCollection(i) = _Track
                Next

                ' Deleted tracks are removed from the last index down, for the same reason as with
                ' users.
                For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1

                    Dim _Track As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)
                    Select Case _Track.EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    End Select
                Next

                ' Remaining tracks get TrackID "1", "2" and so on in list order, on both
                ' TrackSetting and TrackCounter.
                For i As Integer = 0 To .DeviceData.Authentication.TrackCollection.Count - 1
                    _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
                    _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
                Next

                '■===============================
                '■B01
                '■===============================
                _Device.DeviceDataB01 = _Device.DeviceData.Copy

                '■===============================
                '■B02
                '■===============================
                _Device.DeviceDataB02 = _Device.DeviceData.Copy


                ' By this point DeviceDataB01 and DeviceDataB02 have been replaced by copies of
                ' the updated DeviceData, so all three sections are saved with the same content.
                Dim backupContainer As BackupV613.CCommonBackupContainer
                backupContainer = BackupV613.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
                ' The target path is built like the one in LoadLocalFile, with no separator added,
                ' so a later LoadLocalFile with the same folder, info and key reads this file.
                Return BackupV613.CBackupDataFactory.SaveWithCryptoTo(backupContainer, _DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)


            End With 'With _Device

        End Function

        ''' <summary>
        ''' ファイル保存機能向けに、情報ファイルを書き込む(工場出荷時相当の情報)。セキュリティ上、機器管理情報は出力しない
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_FileName"></param>
        ''' <param name="cryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As DataObjectV613.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

            With _Device

                ' Clears DeviceData and DeviceDataB01 on the caller's own object before the
                ' container is built, so these two sections are left out of the file. The caller's
                ' device keeps them cleared after the call returns.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
                Dim backupContainer As BackupV613.CCommonBackupContainer
                backupContainer = BackupV613.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
                ' _FileName is used exactly as given, with no folder prefix, and the result of the
                ' factory's save is returned.
                Return BackupV613.CBackupDataFactory.SaveWithCryptoTo(backupContainer, _FileName, cryptoKey)

            End With 'With _Device

        End Function

        ''' <summary>
        ''' キャッシュファイルにデータを書き込む
        ''' </summary>
        ''' <param name="_Device">対象のファイル</param>
        ''' <param name="_DataFolderPath">対象のファイルパス</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="cryptoKey">暗号キー</param>
        ''' <returns>書き込み成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As DataObjectV613.CDevice _
                                                , ByVal _DataFolderPath As String _
                                                , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                                , ByVal cryptoKey As String) As Boolean

            With _Device

                ' Clears the same two sections on the passed object as ExportToFile does, but
                ' builds the container with CreateCacheContainer instead of CreateBackupContainer.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
                Dim backupContainer As BackupV613.CCommonBackupContainer
                backupContainer = BackupV613.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
                ' Unlike WriteToLocalFile and LoadLocalFile, this code puts a backslash between
                ' _DataFolderPath and LocalFileName, so the folder path is expected here without a
                ' trailing separator.
                Return BackupV613.CBackupDataFactory.SaveWithCryptoTo(backupContainer, _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName, cryptoKey)

            End With 'With _Device

        End Function

        ''' <summary>
        ''' ローカルファイルタイプの"ファイル入力"機能用ローカルファイルを読み込み工場出荷時相当の情報を取得
        ''' </summary>
        ''' <param name="_FileName">対象のファイルパス</param>
        ''' <param name="cryptoKey">機器データ暗号キー</param>
        ''' <returns>工場出荷時相当の情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV613.CDevice

            Dim backupcontainer As BackupV613.CCommonBackupContainer
            ' Decrypts the file with cryptoKey. A Nothing container gives Nothing. Otherwise the
            ' Device of the first MfpDataList entry is returned as it is stored in the container.
            backupcontainer = BackupV613.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If backupcontainer Is Nothing Then
                Return Nothing
            End If
            Return backupcontainer.MfpDataList(0).IntegratedMfpData.Device

        End Function


    End Class
End Namespace
