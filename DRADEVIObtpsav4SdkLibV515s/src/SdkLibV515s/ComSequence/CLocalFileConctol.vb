' Reads and writes encrypted backup containers that hold device data, using CBackupDataFactory for
' all file work. Loading calls LoadFromFileWithCrypto and takes the device from the first entry of
' MfpDataList. Saving wraps a device and the converted CDeviceManagementInfo in a container and
' passes it to SaveWithCryptoTo. SaveLocalFile either re-encrypts an existing file or, when no
' source name is given, saves a fresh device built by createNewDeviceData. WriteToLocalFile
' normalizes DeviceData and copies it into DeviceDataB01 and DeviceDataB02 before saving, while
' ExportToFile and SaveToCacheFile clear DeviceData and DeviceDataB01 on the caller's device
' first.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.BackupV515s
Imports Admin = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting

Namespace SdkLibV515s.ComSequence
''' <summary>
''' ローカルファイルを操作するクラスです
''' </summary>
Public Class CLocalFileConctol

    ''' <summary>
    ''' DBファイルを保存します
    ''' </summary>
    ''' <returns>保存結果</returns>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, _
                                         ByVal saveFileName As String, ByVal saveCryptoKey As String, _
                                         ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        Dim backupContainer As CCommonBackupContainer = Nothing
        ' An empty source name means a new file is built from the management info alone.
        ' loadFilename must not be Nothing, because Equals is called on it.
        If loadFilename.Equals("") Then
            Dim _Device As CDevice = createNewDeviceData(_DeviceManagementInfo)
            ' The container pairs the management info converted by CConvertUtil with the freshly
            ' built device, whose data sits in DeviceDataB02.
            backupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Return CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
        Else
            ' In this branch the source file is decrypted with one key and then written under
            ' another name and key, so the content passes through unchanged.
            backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If backupContainer Is Nothing Then
                Return False
            End If
            ' The header version must be exactly the string "4.0". Any other value, such as "3.0",
            ' returns False and nothing is written.
            If backupContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                Return CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each link from the container down to IntegratedMfpData is checked, and a missing link
    ''' returns Nothing. The device is returned as a Copy, so the caller's changes do not reach the
    ''' loaded container.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
        Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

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
        ' Only the first MFP entry is read, and any further entries are ignored.
        Return backupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy
    End Function

    ''' <summary>
    ''' ローカルファイルをロードして、データを返す
    ''' </summary>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
        'ローカルファイルがなければ、Nothingを返す
        If IO.File.Exists(_DataFolderPath + _DeviceManagementInfo.LocalFileName) Then
            ' An existing file of zero length yields Nothing before any decryption is tried. The
            ' path is plain concatenation, so _DataFolderPath must already end with a separator.
            Dim infoObj As System.IO.FileInfo = New System.IO.FileInfo(_DataFolderPath + _DeviceManagementInfo.LocalFileName)
            Dim cnt As Long = infoObj.Length
            infoObj = Nothing
            If cnt = 0 Then
                Return Nothing
            End If
        End If
        ' If the file does not exist, the size check is skipped and the load is still attempted,
        ' so the factory's result decides what is returned.
        Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)
        If backupContainer Is Nothing Then
            Return Nothing
        End If
        ' This method does not check MfpDataList as GetDeviceData does, and it returns the loaded
        ' device itself rather than a copy.
        Return backupContainer.MfpDataList(0).IntegratedMfpData.Device
    End Function

    ''' <summary>
    ''' デバイス情報を作成します
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CDevice
        ' Builds a default device for a file with no source. Identity fields come from the
        ' management info, and everything else is fixed defaults written into DeviceDataB02.
        Dim _device As New CDevice
        With _device
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion
            ' MarketArea is stored in the nested general-info block rather than on the device
            ' itself.
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                .MarketArea = _DeviceManagementInfo.MarketArea
            End With
            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                ' Support flags are strings made with Boolean.TrueString and Boolean.FalseString,
                ' giving "True" and "False".
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString
                .LoadingOption.Hdd.Installed = Boolean.TrueString
            End With
            With .DeviceDataB02.Authentication.AuthCapability
                ' The capacity limits are strings, and they match the loop counts below: 2000
                ' abbreviations, 100 groups and 400 program keys.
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

        'アドレス帳はsp520（ローカルファイル）のみ事前に登録する
        With _device.DeviceDataB02.Address
            ' One empty slot is made per number. The "D3" format pads to at least three digits, so
            ' 7 becomes "007" and 1500 stays "1500". Each slot is flagged Appended.
            For index As Integer = 1 To 2000
                Dim _AbbrData As New CAbbr
                _AbbrData.AbbrNo = index.ToString("D3")
                _AbbrData.EditFlag = EEditFlag.Appended
                .AbbrCollection.Add(_AbbrData.Copy)
            Next
            For index As Integer = 1 To 100
                Dim _GroupAbbrData As New CGroupAbbr
                _GroupAbbrData.GroupAbbrNo = index.ToString("D3")
                _GroupAbbrData.EditFlag = EEditFlag.Appended
                .GroupAbbrCollection.Add(_GroupAbbrData.Copy)
            Next
            For index As Integer = 1 To 400
                Dim _ProgramKeyData As New CProgramKey
                _ProgramKeyData.KeyNo = index.ToString("D3")
                _ProgramKeyData.EditFlag = EEditFlag.Appended
                .ProgramKeyCollection.Add(_ProgramKeyData.Copy)
            Next
        End With

        With _device.DeviceDataB02.Authentication
            ' A new device starts with device authentication and account/password tracking.
            .AuthSetting.AuthMode.AuthType = "Device"
            .AuthSetting.TrackMode.TrackType = "AccountPassword"
        End With

        '管理者設定情報を作成する
        With _device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            ' Ten entries are made for each scan list: content, subject, prefix and suffix. These
            ' numbers are not padded, so they run "1" to "10".
            For _index As Integer = 1 To 10
                Dim _ContentSetting As New Admin.Permanent.Parameter.CContentSetting
                _ContentSetting.ContentNo = _index.ToString
                .ContentSettingList.Add(_ContentSetting)
            Next
            For _index As Integer = 1 To 10
                Dim _SubjectSetting As New Admin.Permanent.Parameter.CSubjectSetting
                _SubjectSetting.SubjectNo = _index.ToString
                .SubjectSettingList.Add(_SubjectSetting)
            Next
            For _index As Integer = 1 To 10
                Dim _PrefixSetting As New Admin.Permanent.Parameter.CPrefixSetting
                _PrefixSetting.Index = _index.ToString
                .PrefixSettingList.Add(_PrefixSetting)
            Next
            For _index As Integer = 1 To 10
                Dim _SuffixSetting As New Admin.Permanent.Parameter.CSuffixSetting
                _SuffixSetting.Index = _index.ToString
                .SuffixSettingList.Add(_SuffixSetting)
            Next
        End With

        Return _device
    End Function
    ''' <summary>
    ''' ローカルファイルへ書き込みます
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean

        ' Everything here works on DeviceData and changes the caller's device in place. Only after
        ' that are the backup copies taken.
        With _Device

            '単一の装置をローカルファイルへ書き込む前に下記データの補正を行う

            'アドレス帳マスタ・拡張、アドレス帳マスタ（パスワード）
            For _Index As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim _CAbbr As CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(_Index)

                ' Registered and Modified entries both become Modified. Appended entries keep
                ' their flag, so new entries never turn into registered ones in the file.
                Select Case _CAbbr.EditFlag

                    'ローカルファイル上のデータは「2：アプリ上で新規追加、MFPへの登録なし」または「3：アプリ上で新規追加し、既にMFPへ登録済み」がありうる。
                    'ローカルファイル上のデータを書き替える時には、「3：アプリ上で新規追加し、既にMFPへ登録済み」への変更無しとする。
                    Case EEditFlag.Registered, EEditFlag.Modified

                        _CAbbr.EditFlag = EEditFlag.Modified

                    ' A deleted entry is replaced by a blank entry with the same number, flagged
                    ' Appended. For example, deleted abbreviation "015" becomes an empty "015", so
                    ' the numbered slot stays in the list.
                    Case EEditFlag.Deleted
                        'PCサーバー上のみ残った、すでに削除されたデータの対応
                        Dim _cAbbr2 As New CAbbr
                        _cAbbr2.AbbrNo = _CAbbr.AbbrNo
                        _cAbbr2.EditFlag = EEditFlag.Appended
                        _CAbbr = _cAbbr2

                End Select
                ' The Deleted case swaps in a new object, so the result must be written back into
                ' the collection.
                _Device.DeviceData.Address.AbbrCollection.Item(_Index) = _CAbbr
            Next

            'グループマスタ
            For _Index As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                Dim _CGroupAbbr As CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(_Index)

                ' Group entries follow the same rules as abbreviations: they are set to Modified
                ' or reset to a blank Appended slot.
                Select Case _CGroupAbbr.EditFlag

                    'ローカルファイル上のデータは「2：アプリ上で新規追加、MFPへの登録なし」または「3：アプリ上で新規追加し、既にMFPへ登録済み」がありうる。
                    'ローカルファイル上のデータを書き替える時には、「3：アプリ上で新規追加し、既にMFPへ登録済み」への変更無しとする。
                    Case EEditFlag.Registered, EEditFlag.Modified

                        _CGroupAbbr.EditFlag = EEditFlag.Modified

                    Case EEditFlag.Deleted
                        'PCサーバー上のみ残った、すでに削除されたデータの対応
                        Dim _cGroupAbbr2 As New CGroupAbbr
                        _cGroupAbbr2.GroupAbbrNo = _CGroupAbbr.GroupAbbrNo
                        _cGroupAbbr2.EditFlag = EEditFlag.Appended
                        _CGroupAbbr = _cGroupAbbr2

                End Select
                _Device.DeviceData.Address.GroupAbbrCollection(_Index) = _CGroupAbbr
            Next

            'ワンタッチキー
            For _Index As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim _CProgramKey As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(_Index)

                ' Program keys follow the same rules, keyed by KeyNo.
                Select Case _CProgramKey.EditFlag

                    'ローカルファイル上のデータは「2：アプリ上で新規追加、MFPへの登録なし」または「3：アプリ上で新規追加し、既にMFPへ登録済み」がありうる。
                    'ローカルファイル上のデータを書き替える時には、「3：アプリ上で新規追加し、既にMFPへ登録済み」への変更無しとする。
                    Case EEditFlag.Registered, EEditFlag.Modified

                        _CProgramKey.EditFlag = EEditFlag.Modified

                    Case EEditFlag.Deleted
                        'PCサーバー上のみ残った、すでに削除されたデータの対応
                        Dim _CProgramKey2 As New CProgramKey
                        _CProgramKey2.KeyNo = _CProgramKey.KeyNo
                        _CProgramKey2.EditFlag = EEditFlag.Appended
                        _CProgramKey = _CProgramKey2

                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(_Index) = _CProgramKey
            Next

            'ユーザー認証情報
            For _Index As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim _CUserInfo As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(_Index)

                Select Case _CUserInfo.EditFlag
                    Case EEditFlag.Modified, _
                         EEditFlag.Registered, _
                         EEditFlag.Modified

                        _CUserInfo.EditFlag = EEditFlag.Modified

                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(_Index) = _CUserInfo
            Next
            'Remove_Data_Act_On_MFPは問答無用で消す
            For _Index As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim _CUserInfo As CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(_Index)

                Select Case _CUserInfo.EditFlag
                    Case EEditFlag.Deleted
                        '削除
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(_Index)
                End Select
            Next
            'No振り直し
            For _Index As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                _Device.DeviceData.Authentication.UserCollection.Item(_Index).AuthUserSetting.AuthNo = (_Index + 1).ToString
                _Device.DeviceData.Authentication.UserCollection.Item(_Index).AuthCounter.AuthNo = (_Index + 1).ToString
            Next

            'トラック情報
            For _Index As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim _CTrackInfo As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(_Index)

                Select Case _CTrackInfo.EditFlag
                    Case EEditFlag.Modified, _
                         EEditFlag.Registered, _
                         EEditFlag.Modified

                        _CTrackInfo.EditFlag = EEditFlag.Modified

                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(_Index) = _CTrackInfo
            Next
            'Remove_Data_Act_On_MFPは問答無用で消す
            For _Index As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim _CTrackInfo As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(_Index)

                Select Case _CTrackInfo.EditFlag
                    Case EEditFlag.Deleted
                        '削除
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(_Index)
                End Select
            Next
            'No振り直し
            For _Index As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                _Device.DeviceData.Authentication.TrackCollection.Item(_Index).TrackSetting.TrackID = (_Index + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection.Item(_Index).TrackCounter.TrackID = (_Index + 1).ToString()
            Next

            ' Both backup slots get separate copies of the normalized DeviceData, so the saved
            ' container holds three equal data sets.
            .DeviceDataB01 = .DeviceData.Copy
            .DeviceDataB02 = .DeviceData.Copy
            Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' The folder and file name are joined with no separator, as in LoadLocalFile.
            Dim filePath As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName
            Return CBackupDataFactory.SaveWithCryptoTo(backupContainer, filePath, cryptoKey)

        End With

    End Function

    ''' <summary>
    ''' 可搬媒体へエキスポートします
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                        ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
        With _Device
            ' DeviceData and DeviceDataB01 are cleared on the caller's device itself, so they are
            ' gone after the call. Only DeviceDataB02 and the other device fields reach the
            ' exported file.
            .DeviceData = Nothing
            .DeviceDataB01 = Nothing
            Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Return CBackupDataFactory.SaveWithCryptoTo(backupContainer, _FileName, cryptoKey)
        End With
    End Function

    ''' <summary>
    ''' キャッシュファイルに書き込む
    ''' </summary>
    Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

        With _Device
            ' As in ExportToFile, DeviceData and DeviceDataB01 are cleared on the passed device
            ' before saving.
            .DeviceData = Nothing
            .DeviceDataB01 = Nothing
            ' This method uses CreateCacheContainer rather than CreateBackupContainer.
            Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' A "\" is inserted between folder and name, unlike LoadLocalFile and
            ' WriteToLocalFile, so the folder is expected without a trailing separator.
            Dim filePath As String = _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName
            Return CBackupDataFactory.SaveWithCryptoTo(backupContainer, filePath, cryptoKey)
        End With
    End Function
    ''' <summary>
    ''' 可搬媒体に保存したデータをインポートします
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
        ' This matches LoadLocalFile without the size check: the named file is loaded directly
        ' with the given key.
        Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
        If backupContainer Is Nothing Then
            Return Nothing
        End If
        ' The device from the first MFP entry is returned without the per-link checks that
        ' GetDeviceData performs.
        Return backupContainer.MfpDataList(0).IntegratedMfpData.Device
    End Function


End Class

End Namespace
