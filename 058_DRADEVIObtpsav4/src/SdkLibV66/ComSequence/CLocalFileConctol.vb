' Reads and writes encrypted device backup files through CBackupDataFactory, turning them into
' CDevice objects and back. The load methods decrypt a container and take the device of its first
' MFP entry. The save methods wrap a CDevice, together with management info converted by
' CConvertUtil, into a backup or cache container and encrypt it to disk. SaveLocalFile either
' re-saves an existing file or, when no source path is given, saves a default device built by
' createNewDeviceData. WriteToLocalFile normalizes edit flags and renumbers users and tracks, then
' copies DeviceData into both B01 and B02. ExportToFile and SaveToCacheFile instead clear
' DeviceData and DeviceDataB01 on the caller's object before saving, and every member is Shared
' with no state kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace SdkLibV66.ComSequence

    ''' 
    ''' <summary>
    ''' ローカルファイル操作、デバイスデータ操作を行うクラス
    ''' </summary>
    ''' 
    Public Class CLocalFileConctol

        ''' <summary>
        ''' 操作対象となるローカルファイルをロードし、設定された情報で上書き保存します
        ''' </summary>
        ''' <param name="loadFilename">ロードするファイルのパス</param>
        ''' <param name="loadCryptoKey">loadFilenameに対応する暗号化キー</param>
        ''' <param name="saveFileName">保存するファイルのパス</param>
        ''' <param name="saveCryptoKey">saveFileNameに対応する暗号化キー</param>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String _
            , ByVal saveFileName As String, ByVal saveCryptoKey As String _
            , ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' The container is either built fresh or loaded from disk, and both successful paths
            ' return the SaveWithCryptoTo result, so True means the write to saveFileName reported
            ' success.
            Dim _commonBackupContainer As CCommonBackupContainer
            ' An empty loadFilename selects the new-file path, where loadCryptoKey is never used;
            ' loadFilename must not be Nothing, since Equals is called on it.
            If loadFilename.Equals("") Then
                ' The default device carries 2000 abbreviation slots, 100 group slots and 400
                ' program key slots, all NotRegistered, plus the identity fields taken from the
                ' management info.
                Dim dev As CDevice = createNewDeviceData(_DeviceManagementInfo)
                _commonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), dev)
                Return CBackupDataFactory.SaveWithCryptoTo(_commonBackupContainer, saveFileName, saveCryptoKey)
            Else
                ' The file is decrypted with loadCryptoKey and, if accepted below, written back
                ' with saveCryptoKey, so this branch re-keys or copies the file without changing
                ' its device content.
                _commonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                ' A Nothing result from the loader is reported as False and nothing is written.
                If _commonBackupContainer Is Nothing Then
                    Return False
                ElseIf _commonBackupContainer.FileHeader.FileFormatVersion.Equals("4.0") = True Then
                    Return CBackupDataFactory.SaveWithCryptoTo(_commonBackupContainer, saveFileName, saveCryptoKey)
                Else
                    Return False
                End If

            End If

        End Function
        ''' <summary>
        ''' 暗号化されたローカルファイルを復号化しデバイスデータを返します。
        ''' </summary>
        ''' <param name="loadFilename">ロードするファイルのパス</param>
        ''' <param name="loadCryptoKey">loadFilenameに対応する暗号化キー</param>
        ''' <returns>デバイスデータ</returns>
        ''' <remarks></remarks>
        ''' 
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice

            ' Loads and decrypts the container; every failure below is reported as Nothing rather
            ' than as an exception.
            Dim _commonBackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' The checks run in this order so that each test only dereferences parts already
            ' confirmed non-Nothing: the container, then the list, then its count, then the first
            ' entry, then its IntegratedMfpData. Only the first MFP entry is ever read.
            If _commonBackupContainer Is Nothing Then
                Return Nothing
            ElseIf _commonBackupContainer.MfpDataList Is Nothing Then
                Return Nothing
            ElseIf _commonBackupContainer.MfpDataList.Count = 0 Then
                Return Nothing
            ElseIf _commonBackupContainer.MfpDataList(0) Is Nothing Then
                Return Nothing
            ElseIf _commonBackupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' Returns the result of Device.Copy instead of the Device property itself, unlike
            ' LoadLocalFile and ImportLocalFile, which return Device directly.
            Return _commonBackupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy

        End Function

        ''' <summary>
        ''' 機種管理情報に基づいてローカルファイルをロードする
        ''' </summary>
        ''' <param name="_DataFolderPath">取得先ファイルパス</param>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <returns>機種管理情報に該当するデバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice

            ' The path is a plain concatenation, so _DataFolderPath must already end with a
            ' separator, whereas SaveToCacheFile inserts "\" itself. An existing zero-byte file
            ' returns Nothing before any decryption is tried; a missing file skips this check and
            ' goes on to the loader.
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then

                Dim fi As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                Dim fi_Length As Long
                fi_Length = fi.Length

                fi = Nothing

                If fi_Length = 0 Then
                    Return Nothing
                End If

            End If

            Dim _CommonBackupContainer As CCommonBackupContainer
            ' Uses the same concatenated path as the existence check above.
            _CommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If _CommonBackupContainer Is Nothing Then
                Return Nothing
            End If

            ' Returns the device of the first MFP entry of a successfully loaded container.
            Return _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' ローカルファイルが空の場合に使用するデバイスデータを生成
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <returns>デバイスデータ</returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice
            ' Builds the device used when there is no source file; only the B02 data set is filled
            ' in here, and DeviceData and B01 are left as CDevice creates them.
            Dim _InitDevice = New CDevice
            With _InitDevice
                ' Identity fields are copied unchanged from the management info.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                ' デフォルト値セット
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Support flags are stored as the strings "True" or "False" from
                    ' Boolean.TrueString and Boolean.FalseString, not as Boolean values: copy,
                    ' fax, print and scan are on, Fax2 to Fax4 are off, and an HDD is marked
                    ' installed.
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
                    ' These limits are strings and must match the loop bounds below: 2000
                    ' abbreviations, 100 group abbreviations and 400 program keys. Change each
                    ' limit together with its loop.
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

            'アドレスデフォルト
            Dim ab As CAbbr
            Dim gab As CGroupAbbr
            Dim pk As CProgramKey
            With _InitDevice.DeviceDataB02.Address
                ' Each slot number is formatted with "D3", which pads to at least three digits
                ' without truncating: 1 gives "001", 999 gives "999" and 1000 gives "1000". A copy
                ' of each empty NotRegistered entry is added.
                For index As Integer = 1 To 2000
                    ab = New CAbbr
                    ab.AbbrNo = index.ToString("D3")
                    ab.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .AbbrCollection.Add(ab.Copy)
                Next

                ' Group abbreviation slots use the same "D3" numbering, from "001" to "100".
                For index As Integer = 1 To 100
                    gab = New CGroupAbbr
                    gab.GroupAbbrNo = index.ToString("D3")
                    gab.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(gab.Copy)
                Next

                ' Program key slots run from "001" to "400", with the same padding rule.
                For index As Integer = 1 To 400
                    pk = New CProgramKey
                    pk.KeyNo = index.ToString("D3")
                    pk.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(pk.Copy)
                Next
            End With

            'ユーザ認証デフォルト
            With _InitDevice.DeviceDataB02.Authentication
                ' By default, authentication is done on the device and tracking uses account and
                ' password.
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            '管理者設定
            With _InitDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                Dim _content As CContentSetting
                ' Scan content, subject, prefix and suffix lists each get ten entries numbered "1"
                ' to "10" with plain ToString, so these numbers are not zero-padded the way
                ' address numbers are.
                For Index As Integer = 1 To 10
                    _content = New CContentSetting
                    _content.ContentNo = Index.ToString
                    .ContentSettingList.Add(_content)
                Next

                Dim _subject As CSubjectSetting
                For Index As Integer = 1 To 10
                    _subject = New CSubjectSetting
                    _subject.SubjectNo = Index.ToString
                    .SubjectSettingList.Add(_subject)
                Next

                Dim _prefix As CPrefixSetting
                For Index As Integer = 1 To 10
                    _prefix = New CPrefixSetting
                    _prefix.Index = Index.ToString
                    .PrefixSettingList.Add(_prefix)
                Next

                Dim _suffix As CSuffixSetting
                For Index As Integer = 1 To 10
                    _suffix = New CSuffixSetting
                    _suffix.Index = Index.ToString
                    .SuffixSettingList.Add(_suffix)
                Next

            End With

            Return _InitDevice
        End Function

        ''' <summary>
        ''' 機種管理情報に該当するデバイスデータを更新します。
        ''' </summary>
        ''' <param name="_Device">デバイスデータ</param>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <param name="_DataFolderPath">保存フォルダ</param>
        ''' <param name="cryptoKey">更新対象ファイルの暗号化キー</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean

            'デバイス情報に限り保存先B専として、A反映を行わない

            With _Device
                'アドレス帳
                For lpcnt As Integer = 0 To (.DeviceData.Address.AbbrCollection.Count - 1)
                    ' Address entries keep their positions: Registered and Modified both become
                    ' Modified, and other flags are left as they are.
                    Dim _Data = _Device.DeviceData.Address.AbbrCollection.Item(lpcnt)
                    Select Case _Data.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _Data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' A Deleted entry is replaced by a new blank object that keeps only
                            ' its number and is marked NotRegistered, so the list length stays the
                            ' same; for example, a Deleted entry "005" becomes an empty "005"
                            ' NotRegistered slot.
                            Dim _NewData As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
                            _NewData.AbbrNo = _Data.AbbrNo
                            _NewData.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            _Data = _NewData
                    End Select
                    ' The write-back is needed because, in the Deleted case, _Data refers to a new
                    ' object that is not yet in the collection.
                    _Device.DeviceData.Address.AbbrCollection.Item(lpcnt) = _Data
                Next
                For lpcnt As Integer = 0 To (.DeviceData.Address.GroupAbbrCollection.Count - 1)
                    Dim _Data = _Device.DeviceData.Address.GroupAbbrCollection.Item(lpcnt)
                    Select Case _Data.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _Data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim _NewData As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr
                            _NewData.GroupAbbrNo = _Data.GroupAbbrNo
                            _NewData.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            _Data = _NewData
                    End Select
                    _Device.DeviceData.Address.GroupAbbrCollection.Item(lpcnt) = _Data
                Next
                For lpcnt As Integer = 0 To (.DeviceData.Address.ProgramKeyCollection.Count - 1)
                    Dim _Data = _Device.DeviceData.Address.ProgramKeyCollection.Item(lpcnt)
                    Select Case _Data.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            _Data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim _NewData As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
                            _NewData.KeyNo = _Data.KeyNo
                            _NewData.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            _Data = _NewData
                    End Select
                    _Device.DeviceData.Address.ProgramKeyCollection.Item(lpcnt) = _Data
                Next

                ' Users are handled in two passes. This pass only turns Registered and Modified
                ' into Modified; removal follows in a separate pass.
                For lpcnt As Integer = (_Device.DeviceData.Authentication.UserCollection.Count - 1) To 0 Step -1
                    'ユーザー認証情報
                    Dim _Data = _Device.DeviceData.Authentication.UserCollection.Item(lpcnt)

                    'ユーザー認証
                    Select Case _Data.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                            '保持分・変更分：変更確定(Change)に変換
                            _Data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    'ユーザー認証
                    _Device.DeviceData.Authentication.UserCollection.Item(lpcnt) = _Data
                Next

                ' Deleted users are removed while walking from the end, so RemoveAt never shifts
                ' an index that is still to be visited. With four users where 1 and 2 are Deleted,
                ' index 2 is removed and then index 1, leaving the old entries 0 and 3.
                For lpcnt As Integer = (_Device.DeviceData.Authentication.UserCollection.Count - 1) To 0 Step -1

                    Select Case _Device.DeviceData.Authentication.UserCollection.Item(lpcnt).EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            '廃棄分：削除
                            _Device.DeviceData.Authentication.UserCollection.RemoveAt(lpcnt)
                    End Select
                Next

                ' After removal, users are renumbered by their 1-based position in both
                ' AuthUserSetting and AuthCounter, so users "1", "3" and "4" that remain after "2"
                ' is deleted become "1", "2" and "3".
                For lpcnt As Integer = 0 To (_Device.DeviceData.Authentication.UserCollection.Count - 1)
                    'ユーザー認証
                    _Device.DeviceData.Authentication.UserCollection.Item(lpcnt).AuthUserSetting.AuthNo = (lpcnt + 1).ToString
                    _Device.DeviceData.Authentication.UserCollection.Item(lpcnt).AuthCounter.AuthNo = (lpcnt + 1).ToString
                Next


                ' Tracks follow the same two-pass scheme as users: flags are normalized first,
                ' then Deleted entries are removed.
                For lpcnt As Integer = (_Device.DeviceData.Authentication.TrackCollection.Count - 1) To 0 Step -1
                    'ユーザー追跡情報
                    Dim _Data = _Device.DeviceData.Authentication.TrackCollection.Item(lpcnt)

                    'ユーザー追跡
                    Select Case _Data.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                            '保持分・変更分：変更確定(Change)に変換
                            _Data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                    'ユーザー追跡
                    _Device.DeviceData.Authentication.TrackCollection.Item(lpcnt) = _Data
                Next

                ' Walks backwards so that RemoveAt does not shift any entry that is still to be
                ' checked.
                For lpcnt As Integer = (_Device.DeviceData.Authentication.TrackCollection.Count - 1) To 0 Step -1

                    Select Case _Device.DeviceData.Authentication.TrackCollection.Item(lpcnt).EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            '廃棄分：削除
                            _Device.DeviceData.Authentication.TrackCollection.RemoveAt(lpcnt)
                    End Select


                Next

                ' TrackID is reassigned from the 1-based position in both TrackSetting and
                ' TrackCounter, closing the gaps left by removed tracks.
                For lpcnt As Integer = 0 To (_Device.DeviceData.Authentication.TrackCollection.Count - 1)
                    'ユーザー追跡
                    _Device.DeviceData.Authentication.TrackCollection.Item(lpcnt).TrackSetting.TrackID = (lpcnt + 1).ToString
                    _Device.DeviceData.Authentication.TrackCollection.Item(lpcnt).TrackCounter.TrackID = (lpcnt + 1).ToString
                Next
                'B01に同期
                _Device.DeviceDataB01 = _Device.DeviceData.Copy()
                'B02に同期
                _Device.DeviceDataB02 = .DeviceData.Copy()
            End With

            'Deviceインスタンスをバックアップ対象として格納し、コンテナクラス作成
            Dim _commonBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            '指定されたファイルパスに保存
            Dim _FileName As String
            ' As in LoadLocalFile, the folder path must already end with a separator, because no
            ' "\" is inserted here.
            _FileName = _DataFolderPath & _DeviceManagementInfo.LocalFileName

            ' Returns the result of SaveWithCryptoTo; the edits made above to the caller's _Device
            ' stay in place even when the save fails.
            Return CBackupDataFactory.SaveWithCryptoTo(_commonBackupContainer, _FileName, cryptoKey)
        End Function

        ''' <summary>
        ''' 指定されたファイルにデバイスデータを書き込む
        ''' </summary>
        ''' <param name="_Device">デバイスデータ</param>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <param name="_FileName">対象ファイル名</param>
        ''' <param name="cryptoKey">暗号化キー</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
            'エクスポート時に付加情報をクリア
            _Device.DeviceData = Nothing
            ' DeviceData and DeviceDataB01 are cleared on the caller's own object, so after the
            ' call the caller's _Device keeps only DeviceDataB02 and its other fields.
            _Device.DeviceDataB01 = Nothing

            '指定されたデバイス情報をバックアップ対象として格納し、コンテナクラス作成
            Dim _commonBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            '指定されたファイルパスに保存
            Return CBackupDataFactory.SaveWithCryptoTo(_commonBackupContainer, _FileName, cryptoKey)
        End Function

        ''' <summary>
        ''' キャッシュファイルを生成
        ''' </summary>
        ''' <param name="_Device">デバイスデータ</param>
        ''' <param name="_DataFolderPath">保存先</param>
        ''' <param name="_DeviceManagementInfo">機種管理情報</param>
        ''' <param name="cryptoKey">暗号化キー</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean
            'キャッシュ生成時に付加情報をクリア
            _Device.DeviceData = Nothing
            ' The caller's instance is cleared in the same way as in ExportToFile, but the
            ' container is built with CreateCacheContainer instead of CreateBackupContainer.
            _Device.DeviceDataB01 = Nothing

            'Deviceインスタンスをバックアップ対象として格納し、コンテナクラス作成
            Dim _commonBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            '指定されたファイルパスに保存
            Dim _FileName As String
            ' Unlike WriteToLocalFile and LoadLocalFile, this method inserts "\" itself, so
            ' _DataFolderPath is expected without a trailing separator.
            _FileName = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName

            Return CBackupDataFactory.SaveWithCryptoTo(_commonBackupContainer, _FileName, cryptoKey)
        End Function

        ''' <summary>
        ''' 指定されたファイルをデバイスデータとして返す
        ''' </summary>
        ''' <param name="_FileName">取得対象ファイル名</param>
        ''' <param name="cryptoKey">暗号化キー</param>
        ''' <returns>デバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
            '指定されたファイル名から、デバイスデータを取得
            Dim _CommonBackupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            ' A Nothing container from the loader is passed back to the caller as Nothing.
            If _CommonBackupContainer Is Nothing Then
                Return Nothing
            End If
            ' Expects a loaded file to hold at least one MFP entry. No part of the loaded result is
            ' checked before use.
            Return _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device
        End Function


    End Class

End Namespace
